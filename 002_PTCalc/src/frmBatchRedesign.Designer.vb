Namespace PTCalc
Partial Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    'Может быть изменена в конструкторе форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbZ As System.Windows.Forms.PictureBox
    Friend WithEvents cbA As System.Windows.Forms.PictureBox
    Friend WithEvents cbB As System.Windows.Forms.PictureBox
    Friend WithEvents cbC As System.Windows.Forms.PictureBox
    Friend WithEvents cbD As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPZ As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPA As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPB As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPC As System.Windows.Forms.PictureBox
    Friend WithEvents cb3V As System.Windows.Forms.PictureBox
    Friend WithEvents cb5V As System.Windows.Forms.PictureBox
    Friend WithEvents cb8V As System.Windows.Forms.PictureBox
    Friend WithEvents cbX10 As System.Windows.Forms.PictureBox
    Friend WithEvents cbX13 As System.Windows.Forms.PictureBox
    Friend WithEvents cbX17 As System.Windows.Forms.PictureBox
    Friend WithEvents cbX22 As System.Windows.Forms.PictureBox
    Friend WithEvents cbXPZ As System.Windows.Forms.PictureBox
    Friend WithEvents cbXPA As System.Windows.Forms.PictureBox
    Friend WithEvents cbXPB As System.Windows.Forms.PictureBox
    Friend WithEvents cbXPC As System.Windows.Forms.PictureBox
    Friend WithEvents cb3VX As System.Windows.Forms.PictureBox
    Friend WithEvents cb5VX As System.Windows.Forms.PictureBox
    Friend WithEvents cbPK As System.Windows.Forms.PictureBox
    Friend WithEvents cbPL As System.Windows.Forms.PictureBox
    Friend WithEvents cbPM As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPCxtra As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPBxtra As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPAxtra As System.Windows.Forms.PictureBox
    Friend WithEvents cbSPZxtra As System.Windows.Forms.PictureBox
    Friend WithEvents cb5M As System.Windows.Forms.PictureBox
    Friend WithEvents cb8M As System.Windows.Forms.PictureBox
    Friend WithEvents cb14M As System.Windows.Forms.PictureBox
    Friend WithEvents cb20M As System.Windows.Forms.PictureBox
    Friend WithEvents cbXL As System.Windows.Forms.PictureBox
    Friend WithEvents cbL As System.Windows.Forms.PictureBox
    Friend WithEvents cbH As System.Windows.Forms.PictureBox
    Friend WithEvents cbXH As System.Windows.Forms.PictureBox
    Friend WithEvents cbXHH As System.Windows.Forms.PictureBox
    Friend WithEvents cbPJ As System.Windows.Forms.PictureBox
    Friend WithEvents cb3Vxtra As System.Windows.Forms.PictureBox
    Friend WithEvents cb5Vxtra As System.Windows.Forms.PictureBox
    Friend WithEvents cb8Vxtra As System.Windows.Forms.PictureBox

    Private cbArr() As String = {"cbZ", "cbB", "cbA", "cbC", "cbD", "cbSPZ", "cbSPA", "cbSPB", "cbSPC", "cb3V", "cb5V", "cb8V", "cbX10", "cbX13", "cbX17", "cbX22", "cbXPZ", "cbXPA", "cbXPB", "cbXPC", "cb3VX", "cb5VX", "cbSPZxtra", "cbSPAxtra", "cbSPBxtra", "cbSPCxtra", "cbPJ", "cbPK", "cbPL", "cbPM", "cbXL", "cbL", "cbH", "cbXH", "cbXHH", "cb5M", "cb8M", "cb14M", "cb20M", "cb3Vxtra", "cb5Vxtra", "cb8Vxtra"}

    Private filterAppropriateBelt As Integer = 0
    Private filterBeltSpeed As Integer = 0
    Private filterDrivenSpeed As Integer = 0
    Private filterCenterDistance As Integer = 0
    Private filterShaftDiam As Integer = 0
    Private filterOther As Integer = 0
    Private filterSumm As Integer = 0

End Class
End Namespace
