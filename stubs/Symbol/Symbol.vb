' Stand-in for the Symbol (Motorola) scanner library, a device that is not here. Each line typed on
' the program's standard input is one successful read with that text, handed to the reader whose
' read is pending (lines wait until a read is pending). With no input, no read comes.
Imports System.Threading

Namespace Symbol

    Public Enum Results
        SUCCESS = 0
        CANCELED
        E_SCN_READTIMEOUT
        E_SCN_READNOTCOMPLETE
        E_SCN_READPENDING
        E_SCN_READNOTASCANNED
        E_READER_MULTI_GOODREAD_CODELOST
    End Enum

End Namespace

Namespace Symbol.Barcode

    Public Class ReaderData
        Public Sub New(ByVal Result As Results, ByVal Text As String)
            Me.Result = Result
            Me.Text = Text
        End Sub
        Public ReadOnly Property Result As Results
        Public ReadOnly Property Text As String
    End Class

    Public Class Reader
        Implements IDisposable

        Private Shared ReadOnly Lines As New Queue(Of String)
        Private Shared ReadOnly Pending As New List(Of Reader)
        Private Shared InputThread As Thread
        Private Data As ReaderData

        ''' <summary>
        ''' Raised on the input thread when a read completes.
        ''' </summary>
        Public Event ReadNotify As EventHandler

        Public Sub New()
            SyncLock Lines
                If InputThread Is Nothing Then
                    InputThread = New Thread(AddressOf ReadInput)
                    InputThread.IsBackground = True
                    InputThread.Start()
                End If
            End SyncLock
        End Sub

        Private Shared Sub ReadInput()
            Do
                Dim Line As String = Console.In.ReadLine()
                If Line Is Nothing Then Exit Do
                SyncLock Lines
                    Lines.Enqueue(Line)
                End SyncLock
                Deliver()
            Loop
        End Sub

        Private Shared Sub Deliver()
            Dim Target As Reader
            SyncLock Lines
                If Lines.Count = 0 OrElse Pending.Count = 0 Then Return
                Target = Pending(Pending.Count - 1)
                Pending.Remove(Target)
                Target.Data = New ReaderData(Results.SUCCESS, Lines.Dequeue())
            End SyncLock
            Target.Complete()
        End Sub

        Private Sub Complete()
            RaiseEvent ReadNotify(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Starts a read: the next line goes to this reader.
        ''' </summary>
        Public Sub Read()
            SyncLock Lines
                Pending.Remove(Me)
                Pending.Add(Me)
            End SyncLock
            Deliver()
        End Sub

        Public Sub CancelRead()
            SyncLock Lines
                Pending.Remove(Me)
            End SyncLock
        End Sub

        ''' <summary>
        ''' The data of the last read; a timeout when no read has completed.
        ''' </summary>
        Public Function GetNextReaderData() As ReaderData
            Dim Result As ReaderData = Data
            Data = Nothing
            If Result Is Nothing Then Return New ReaderData(Results.E_SCN_READTIMEOUT, "")
            Return Result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            CancelRead()
        End Sub
    End Class

End Namespace
