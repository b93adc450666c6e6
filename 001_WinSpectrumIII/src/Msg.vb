' Loads localized message texts from messages.xml, found beside the assembly, into a table keyed
' first by language code and then by message id, and returns them for the current Lang. If the
' file is missing, the static constructor logs the path and throws, so the first use of Msg fails.
' GetMessage looks up ids under Lang and may append an extra suffix text. dataPath resolves a data
' folder once and caches it in path1.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml

Public Class Msg
    ''' <summary>
    ''' An empty value means not resolved yet, and the next dataPath call fills it.
    ''' </summary>
    Public Shared path1 As String = "" ' Ruta de almacenamiento de datos
    Private Shared messages As New Dictionary(Of String, Dictionary(Of String, String))() ' Diccionario para almacenar mensajes

    ' Método para obtener el path de los datos
    Public Shared Function dataPath() As String
        Try
            If Len(path1) > 0 Then
                dataPath = path1
            Else
                path1 = Form_Log.GetPath()
            End If
        Catch ex As Exception
            ' If GetPath throws, the application base directory is cached instead, so later calls
            ' don't retry GetPath.
            path1 = AppDomain.CurrentDomain.BaseDirectory
        End Try
        dataPath = path1
    End Function

    ''' <summary>
    ''' Selects the outer table used by GetMessage; a change applies from the next call.
    ''' </summary>
    Public Shared Lang As String = "es"

    ' Constructor estático para cargar los mensajes desde el archivo XML
    Shared Sub New()
        ' The file ships beside the program, wherever it is started from.
        Dim filePath As String = Path.Combine(Path.GetDirectoryName(GetType(Msg).Assembly.Location), "messages.xml")

        If File.Exists(filePath) Then
            Dim xmlDoc As New XmlDocument()
            xmlDoc.Load(filePath)

            ' A repeated language code replaces the earlier table, and a repeated id within a
            ' language keeps the last text.
            Dim languages As XmlNodeList = xmlDoc.SelectNodes("/Messages/Language")
            For Each language As XmlNode In languages
                Dim langCode As String = language.Attributes("code").Value
                Dim messageDict As New Dictionary(Of String, String)()

                Dim messageNodes As XmlNodeList = language.SelectNodes("Message")
                For Each node As XmlNode In messageNodes
                    Dim id As String = node.Attributes("id").Value
                    Dim text As String = node.InnerText
                    messageDict(id) = text
                Next

                messages(langCode) = messageDict
            Next
        Else
            Form_Log.logfile(Nothing, "File not found: " & filePath)
            ' An exception from a Shared Sub New surfaces as TypeInitializationException on every
            ' use of Msg.
            Throw New FileNotFoundException($"No se encontró el archivo XML en la ruta: {filePath}")
        End If
    End Sub

    ' Método para obtener un mensaje
    Public Shared Function GetMessage(ByVal num As Integer) As String
        Dim sels As String = Nothing, seg As String = Nothing
        Dim numStr As String = num.ToString()

        If messages.ContainsKey(Lang) AndAlso messages(Lang).ContainsKey(numStr) Then
            messages(Lang).TryGetValue("55", sels)
            messages(Lang).TryGetValue("56", seg)
            ' Message 55 lists ids between pipes, and 56 is the suffix. For example, with 55 =
            ' "|3|12|", num 12 finds "|12|" and gets the suffix, while num 1 searches "|1|" and
            ' gets none. If 55 is absent, nothing is appended.
            Dim extra As String = IIf(sels IsNot Nothing AndAlso sels.IndexOf("|" & num.ToString & "|") > -1, seg, "")
            Return messages(Lang)(numStr) & extra
        Else
            ' A placeholder string is returned instead of throwing.
            Return $"Message {num} not found for language {Lang}."
        End If
    End Function

    Public Shared Function GetLanguages() As String()
        Dim result As String() = {}
        For Each pair As String In messages.Keys
            ' The array grows by one slot per code, in dictionary enumeration order.
            ReDim Preserve result(result.Length)
            result(result.Length - 1) = pair
        Next
        GetLanguages = result
    End Function

End Class
