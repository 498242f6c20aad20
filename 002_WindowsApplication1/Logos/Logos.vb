Imports System.IO

Namespace Logos

    ''' <summary>
    ''' The station logos, embedded in this library under their file names.
    ''' </summary>
    Public Class Logos

        Public Shared Function GetImageByResourceName(ByVal name As String) As Image
            Dim logo As Stream = GetType(Logos).Assembly.GetManifestResourceStream(name)
            If logo Is Nothing Then Throw New ArgumentException("No logo named " & name, "name")
            Return Image.FromStream(logo)
        End Function

    End Class

End Namespace
