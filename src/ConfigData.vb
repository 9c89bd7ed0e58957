''' <summary>
''' Position saved to config.xml by SauvegarderValeurs and read back by ChargerValeursSauvegardees,
''' as invariant-culture text.
''' </summary>
Public Class ConfigData
    Public Property Latitude As String
    Public Property Longitude As String
End Class
