' Stand-in for the Adobe Reader ActiveX control (AxAcroPDFLib.AxAcroPDF), which cannot be had here.
' It renders nothing: it shows the name of the file set in src, so that FrmFileView's own
' "open outside" link still opens the PDF in the system's viewer.
Namespace Global.AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits Label
        Implements System.ComponentModel.ISupportInitialize

        Private soubor As String = ""

        Public Property OcxState As AxHost.State

        Public Property src As String
            Get
                Return soubor
            End Get
            Set(value As String)
                soubor = value
                Text = IO.Path.GetFileName(value)
            End Set
        End Property

        Public Sub New()
            TextAlign = ContentAlignment.MiddleCenter
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
