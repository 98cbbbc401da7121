' Stand-in for DataDynamics.ActiveReports, which no registry serves: the report base class, which
' loads a report's layout (an XML file embedded beside the report's class) and keeps it.
Namespace DataDynamics.ActiveReports

    Public Class ActiveReport

        Public ReadOnly Layout As New System.Xml.XmlDocument

        ''' <summary>
        ''' Loads the layout resource name from the assembly of type, in the namespace of type; fails
        ''' when it is missing or not XML.
        ''' </summary>
        Public Sub LoadLayout(ByVal type As Type, ByVal name As String)
            Dim stm As IO.Stream = type.Assembly.GetManifestResourceStream(type, name)
            If stm Is Nothing Then Throw New IO.FileNotFoundException("Report layout not found.", name)
            Using stm
                Layout.Load(stm)
            End Using
        End Sub

    End Class

End Namespace
