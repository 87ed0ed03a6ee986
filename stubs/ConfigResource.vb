' Stand-in for Castle.Core.Resource.ConfigResource, which Castle.Windsor 6 leaves out of its .NET
' builds: hands the raw XML of a section of the running program's config file to Windsor.
Namespace Castle.Core.Resource
Public Class ConfigResource
    Inherits StaticContentResource

    Public Sub New(ByVal sectionName As String)
        MyBase.New(ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).GetSection(sectionName).SectionInformation.GetRawXml())
    End Sub
End Class
End Namespace
