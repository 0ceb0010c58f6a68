Namespace MC3100ScannerApp

    ''' <summary>
    ''' The scanner wrapper that the screens use: one reader, a read started at a time, and a
    ''' notify handler that takes each read through Reader.GetNextReaderData.
    ''' </summary>
    Public Class API
        Private myReader As Symbol.Barcode.Reader = Nothing
        Private myReadNotifyHandler As EventHandler = Nothing

        ''' <summary>
        ''' Whether reads go on while the form is in the background; the screens set False.
        ''' </summary>
        Public isBackground As Boolean = False

        Public ReadOnly Property Reader() As Symbol.Barcode.Reader
            Get
                Return myReader
            End Get
        End Property

        Public Function InitReader() As Boolean
            If myReader Is Nothing Then
                myReader = New Symbol.Barcode.Reader
            End If
            Return True
        End Function

        ''' <summary>
        ''' Releases the reader; a screen does so with the API of its last activation before it makes
        ''' a new one.
        ''' </summary>
        Public Sub TermReader()
            If Not myReader Is Nothing Then
                myReader.Dispose()
                myReader = Nothing
            End If
        End Sub

        Public Sub AttachReadNotify(ByVal ReadNotifyHandler As EventHandler)
            myReadNotifyHandler = ReadNotifyHandler
            AddHandler myReader.ReadNotify, myReadNotifyHandler
        End Sub

        Public Sub DetachReadNotify()
            If Not myReadNotifyHandler Is Nothing Then
                RemoveHandler myReader.ReadNotify, myReadNotifyHandler
                myReadNotifyHandler = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Starts a read; ToggleSoftTrigger would pull the trigger in software, which a read from
        ''' the stand-in does not need.
        ''' </summary>
        Public Sub StartRead(ByVal ToggleSoftTrigger As Boolean)
            myReader.Read()
        End Sub

        Public Sub StopRead()
            myReader.CancelRead()
        End Sub
    End Class

End Namespace
