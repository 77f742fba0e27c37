' Stand-in for the host: replaces the host's property service (ISH.PropertyService) and its log
' (ISH.LogHandler). The values come from the host stand-in's appSettings.
Imports System.Collections.Specialized
Imports System.Configuration

Namespace ISH

    Public Class PropertyService
        ''' <summary>The host's settings, writable so the host (or a test) can set them.</summary>
        Public Shared ReadOnly Settings As New NameValueCollection(ConfigurationManager.AppSettings)

        Public Shared Function [Get](key As String, defaultValue As Object) As Object
            Dim value As String = Settings(key)
            If String.IsNullOrEmpty(value) Then Return defaultValue
            If defaultValue Is Nothing Then Return value
            Return Convert.ChangeType(value, defaultValue.GetType)
        End Function

        Public Shared Function [Get](Of T)(key As String, defaultValue As T) As T
            Return CType([Get](key, CObj(defaultValue)), T)
        End Function
    End Class

    Public Class LogHandler
        Public Shared Sub ShowError(source As Type, text As String, ex As Exception)
            LogError(source, text, ex)
            MsgBox(text, MsgBoxStyle.Critical)
        End Sub

        Public Shared Sub LogError(source As Type, text As String, ex As Exception)
            Trace.WriteLine(source.Name & ": " & text & " " & If(ex Is Nothing, "", ex.ToString))
        End Sub
    End Class
End Namespace
