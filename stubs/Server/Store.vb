' Server stand-in: its records, kept as plain text files (one record a line, fields split by "|" where a
' file has fields) in its data folder. A new data folder starts as a copy of the seed data shipped beside
' the program.
Public Class Store
    Private ReadOnly _folder As String

    Public Sub New(ByVal folder As String)
        _folder = folder
        If Not Directory.Exists(folder) OrElse Not Directory.EnumerateFileSystemEntries(folder).Any Then
            CopySeed(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed"), folder)
        End If
    End Sub

    Private Shared Sub CopySeed(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        If Not Directory.Exists(source) Then Return
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)), True)
        Next
        For Each d In Directory.GetDirectories(source)
            CopySeed(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    Private Function FileOf(ByVal name As String) As String
        Return Path.Combine(_folder, name.Replace("/"c, Path.DirectorySeparatorChar))
    End Function

    ''' <summary>The lines of a data file; none when the file does not exist.</summary>
    Public Function Lines(ByVal name As String) As List(Of String)
        Dim f = FileOf(name)
        If Not File.Exists(f) Then Return New List(Of String)
        Return File.ReadAllLines(f).Where(Function(l) l.Length > 0).ToList
    End Function

    Public Sub Save(ByVal name As String, ByVal content As IEnumerable(Of String))
        Dim f = FileOf(name)
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllLines(f, content.ToArray)
    End Sub

    ''' <summary>The "|"-separated rows of a data file.</summary>
    Public Function Rows(ByVal name As String) As List(Of String())
        Return Lines(name).Select(Function(l) l.Split("|"c)).ToList
    End Function

    Public Sub SaveRows(ByVal name As String, ByVal content As IEnumerable(Of String()))
        Save(name, content.Select(Function(r) String.Join("|", r)))
    End Sub

    ''' <summary>The next number of a counter kept in counters.txt (name|last).</summary>
    Public Function NextNumber(ByVal counter As String, ByVal first As Integer) As Integer
        Dim rows = Me.Rows("counters.txt")
        Dim row = rows.FirstOrDefault(Function(r) r(0) = counter)
        Dim n As Integer
        If row Is Nothing Then
            n = first
            rows.Add(New String() {counter, n.ToString})
        Else
            n = CInt(row(1)) + 1
            row(1) = n.ToString
        End If
        SaveRows("counters.txt", rows)
        Return n
    End Function
End Class
