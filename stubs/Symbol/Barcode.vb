' Stand-in for the Symbol Barcode component that the kit screens place on a form, a device that is
' not here. While EnableScanner is True, each line typed on the program's standard input is one
' successful read, raised as OnRead on the thread that enabled it (the screen's UI thread). The
' decoder and scan parameters are kept as set; there is no decoder for them to drive.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Barcode

    Public Enum DisabledEnabled
        Disabled = 0
        Enabled
    End Enum

    Public Enum CodeIdTypes
        None = 0
        Symbol
        AIM
    End Enum

    Public Enum ScanTypes
        Foreground = 0
        Background
        Monitor
        [Default]
        SingleScan
        Any
    End Enum

    Public Class CODE39Parameters
        Public Property Code32Prefix As Boolean
        Public Property Concatenation As Boolean
        Public Property ConvertToCode32 As Boolean
        Public Property FullAscii As Boolean
        Public Property Redundancy As Boolean
        Public Property ReportCheckDigit As Boolean
        Public Property VerifyCheckDigit As Boolean
    End Class

    Public Class DecoderParameters
        Public Property CODABAR As DisabledEnabled
        Public Property CODE128 As DisabledEnabled
        Public Property CODE39 As DisabledEnabled
        Public ReadOnly Property CODE39Params As New CODE39Parameters
        Public Property D2OF5 As DisabledEnabled
        Public Property EAN13 As DisabledEnabled
        Public Property EAN8 As DisabledEnabled
        Public Property I2OF5 As DisabledEnabled
        Public Property KOREAN_3OF5 As DisabledEnabled
        Public Property MSI As DisabledEnabled
        Public Property UPCA As DisabledEnabled
        Public Property UPCE0 As DisabledEnabled
    End Class

    Public Class ScanParameters
        Public Property BeepFrequency As Integer
        Public Property BeepTime As Integer
        Public Property CodeIdType As CodeIdTypes
        Public Property LedTime As Integer
        Public Property ScanType As ScanTypes
        Public Property WaveFile As String
    End Class

    Public Class Barcode
        Inherits Component

        Private Reader As Global.Symbol.Barcode.Reader
        ''' <summary>
        ''' A window of the thread that enabled the scanner, where reads are raised.
        ''' </summary>
        Private UIThread As Control
        Private Enabled As Boolean

        Public Event OnRead(ByVal sender As Object, ByVal readerData As Global.Symbol.Barcode.ReaderData)

        Public ReadOnly Property DecoderParameters As New DecoderParameters
        Public ReadOnly Property ScanParameters As New ScanParameters

        ''' <summary>
        ''' True starts a read (the next line of input), False cancels the pending one.
        ''' </summary>
        Public Property EnableScanner As Boolean
            Get
                Return Enabled
            End Get
            Set(ByVal value As Boolean)
                Enabled = value
                If value Then
                    If Reader Is Nothing Then
                        UIThread = New Control
                        Dim Window As IntPtr = UIThread.Handle
                        Reader = New Global.Symbol.Barcode.Reader
                        AddHandler Reader.ReadNotify, AddressOf ReadNotify
                    End If
                    Reader.Read()
                ElseIf Reader IsNot Nothing Then
                    Reader.CancelRead()
                End If
            End Set
        End Property

        Private Sub ReadNotify(ByVal sender As Object, ByVal e As EventArgs)
            Dim Data As Global.Symbol.Barcode.ReaderData = Reader.GetNextReaderData()
            UIThread.BeginInvoke(New Action(Sub()
                                                If Not Enabled Then Return
                                                RaiseEvent OnRead(Me, Data)
                                                If Enabled Then Reader.Read()
                                            End Sub))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If Reader IsNot Nothing Then
                Reader.Dispose()
                UIThread.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
