Partial Class FinestraPrincipale
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgSBsaturationPS As System.Windows.Forms.TextBox
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents dgSBgainPS As System.Windows.Forms.TextBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents dgSBtargetCount As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents dgSBexp As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents dgSBgain As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents dgSBfilter As System.Windows.Forms.TextBox
    Friend WithEvents dgSBframes As System.Windows.Forms.TextBox
    Friend WithEvents dgSBbit As System.Windows.Forms.TextBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents dgDroot As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents dgSBpattern As System.Windows.Forms.TextBox
    Friend WithEvents dgSBTRname As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents dgSBDatf As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents dgSBDfolder As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents dgSBDcalTime As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents dgSBotaS As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents dgSBhfd As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents dgSBhfd2flux As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents dgSBpA As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents RadioButton01 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton00 As System.Windows.Forms.RadioButton
    Friend WithEvents Label38 As System.Windows.Forms.Label
End Class
