' The symbol legend window of the graph windows: a rich-text box (RichTextBoxPrintCtrl1) that the
' caller's DisplaySymbols fills with the symbols and their labels.
Public Class SymbLeg1

End Class
