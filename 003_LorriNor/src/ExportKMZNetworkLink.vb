''' <summary>
''' Produces a KML document whose only content is a NetworkLink to another file, so a viewer reloads
''' that file every two seconds and flies to its view. The base exporter gets an empty location
''' list. The header carries the whole document, and the location and footer stages emit nothing.
''' </summary>
Public Class ExportKMZNetworkLink
    Inherits ExportKMZFlyThrough

    Protected sLinkedFileName As String

    Public Sub New(ByVal LinkedFileName As String)
        MyBase.New(New Trackstick_IO.TrackstickLocations, True, 0, False)
        sLinkedFileName = LinkedFileName
    End Sub

    Protected Overrides Function FileHeader(ByVal FileName As String) As String
        Dim sText As String

        sText = "<kml xmlns=""http://earth.google.com/kml/2.1"" > " & vbNewLine
        sText &= "<NetworkLink>" & vbNewLine
        sText &= "<name>Trackstick Real-Time Recording</name>" & vbNewLine
        sText &= "<open>1</open>" & vbNewLine & vbNewLine
        sText &= "<visibility>1</visibility>" & vbNewLine
        sText &= "<refreshVisibility>1</refreshVisibility>" & vbNewLine
        sText &= "<flyToView>1</flyToView>" & vbNewLine
        sText &= "<Url>" & vbNewLine
        ' The linked name is escaped so characters such as & or < keep the href well-formed XML.
        sText &= "<href>" & System.Security.SecurityElement.Escape(sLinkedFileName) & "</href>" & vbNewLine
        sText &= "<refreshMode>onInterval</refreshMode>" & vbNewLine
        sText &= "<refreshInterval>2</refreshInterval>" & vbNewLine
        sText &= "</Url>" & vbNewLine
        sText &= "</NetworkLink>" & vbNewLine
        sText &= "</kml>" & vbNewLine

        Return sText
    End Function

    Protected Overrides Function FileFooter() As String
        Return ""
    End Function

    Protected Overrides Sub FileWriteLocations()
        'Just do nothing, we are configured as a network link
    End Sub

End Class
