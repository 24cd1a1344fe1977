Namespace PTCalc
Partial Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label195 As System.Windows.Forms.Label
    Friend WithEvents Label196 As System.Windows.Forms.Label
    Friend WithEvents Label197 As System.Windows.Forms.Label
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents Label199 As System.Windows.Forms.Label
    Friend WithEvents Label200 As System.Windows.Forms.Label
    Friend WithEvents Label201 As System.Windows.Forms.Label
    Friend WithEvents Label202 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents errp As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnRedesign As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbSFmax As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents cbSF As System.Windows.Forms.CheckBox
    Friend WithEvents cbDrivenSTol As System.Windows.Forms.CheckBox
    Friend WithEvents cbCDTolPlus As System.Windows.Forms.CheckBox
    Friend WithEvents cbCDTolMinus As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblNotAppBelt As System.Windows.Forms.Label
    Friend WithEvents lblCDshort As System.Windows.Forms.Label
    Friend WithEvents lblCDlong As System.Windows.Forms.Label
    Friend WithEvents lblRimSpeed As System.Windows.Forms.Label
    Friend WithEvents lblBeltSpeed As System.Windows.Forms.Label
    Friend WithEvents lblSFLow As System.Windows.Forms.Label
    Friend WithEvents lblSFhigh As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents cbNotAppBelt As System.Windows.Forms.CheckBox
    Friend WithEvents cbCDshort As System.Windows.Forms.CheckBox
    Friend WithEvents cbCDlong As System.Windows.Forms.CheckBox
    Friend WithEvents cbRimSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents cbBeltSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents cbSFLow As System.Windows.Forms.CheckBox
    Friend WithEvents cbSFhigh As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tlp5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpExceptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExceptions As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel17 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvDet As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel20 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents lblFinishedTime As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
End Class
End Namespace
