''' <summary>
''' Print preview: shows the report page that FSAssetsRegs puts into WebBrowser1.
''' </summary>
Public Class ShowHTMLRpt

End Class
