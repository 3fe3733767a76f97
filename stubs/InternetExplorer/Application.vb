' Stand-in for Internet Explorer, which CreateObject("InternetExplorer.Application") makes on
' Windows. It renders and fetches nothing: once made visible, it prints the address it was asked
' to show on standard output.
<System.Runtime.InteropServices.ProgId("InternetExplorer.Application")> _
Public Class Application

    Private address As String
    Private shown As Boolean

    Public Sub Navigate2(ByVal url As String)
        address = url
    End Sub

    Public Property Visible() As Boolean
        Get
            Return shown
        End Get
        Set(ByVal value As Boolean)
            shown = value
            If shown Then Console.WriteLine(address)
        End Set
    End Property
End Class
