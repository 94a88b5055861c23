Imports System.Reflection
Imports MapManager.NET

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A game folder of the tests' own in the temp folder: Maps\ with the maps that a test writes,
''' the game's other folders beside it, and utfiles.txt in the working directory, as the program
''' reads it. The working directory comes back and the folder goes when the test ends.
''' </summary>
Public Class UtFolder
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "mapmanager-test-" + Guid.NewGuid().ToString("N"))
    Public ReadOnly Maps As String = Path.Combine(Root, "Maps")
    Private ReadOnly old_directory As String = Environment.CurrentDirectory

    Public Sub New(Optional ByVal ignore_list As String = "Engine.u")
        Directory.CreateDirectory(Maps)
        Environment.CurrentDirectory = Root
        File.WriteAllText("utfiles.txt", ignore_list + vbCrLf)
    End Sub

    ''' <summary>Writes a map into Maps\ that imports each of the packages named.</summary>
    Public Sub AddMap(ByVal name As String, ParamArray packages As String())
        File.WriteAllBytes(Path.Combine(Maps, name), PackageBytes(packages))
    End Sub

    ''' <summary>Writes a package file into a folder of the game, "Maps" or "Textures" for instance.</summary>
    Public Function AddPackage(ByVal folder As String, ByVal name As String) As String
        Directory.CreateDirectory(Path.Combine(Root, folder))
        File.WriteAllText(Path.Combine(Root, folder, name), "package " + name)
        Return Path.Combine(Root, folder, name)
    End Function

    ''' <summary>
    ''' A new Form1 with the ignore list read, as Form1_Load leaves it, and the map folder listed, as
    ''' the Map Path Browse button does.
    ''' </summary>
    Public Function OpenForm() As Form1
        Dim form As New Form1
        form.read_ignore_files()
        form.txt_Path.Text = Maps
        form.Get_UT_Maps()
        Return form
    End Function

    ''' <summary>
    ''' A UT package: the header, a name table of 64 fillers and then the package names, so that
    ''' each of these needs a two-byte compact index, an import table with a Core.Package import
    ''' (package index 0) for each and a Core.Class import (package index -1) that is no file, and
    ''' the export table's bytes after it.
    ''' </summary>
    Public Shared Function PackageBytes(ByVal packages As String()) As Byte()
        Dim names As New List(Of String) From {"None", "Core", "Package", "Class"}
        Do While names.Count < 64
            names.Add("Filler" + names.Count.ToString)
        Loop
        names.AddRange(packages)
        Dim body As New MemoryStream
        Dim writer As New BinaryWriter(body)
        writer.Write(New Byte(35) {})
        Dim name_offset As Integer = CInt(body.Position)
        For Each name As String In names
            writer.Write(CByte(name.Length + 1))
            writer.Write(Text.Encoding.ASCII.GetBytes(name + vbNullChar))
            writer.Write(0)
        Next
        Dim import_offset As Integer = CInt(body.Position)
        For Each name As String In packages
            writer.Write(Compact(1)) : writer.Write(Compact(2)) : writer.Write(0) : writer.Write(Compact(names.IndexOf(name)))
        Next
        writer.Write(Compact(1)) : writer.Write(Compact(3)) : writer.Write(-1) : writer.Write(Compact(0))
        Dim export_offset As Integer = CInt(body.Position)
        writer.Write(New Byte(15) {})
        body.Position = 0
        For Each field As Integer In {&H9E2A83C1, 69, 0, names.Count, name_offset, 0, export_offset, packages.Length + 1, import_offset}
            writer.Write(field)
        Next
        Return body.ToArray()
    End Function

    Private Shared Function Compact(ByVal value As Integer) As Byte()
        Dim bytes As New List(Of Byte) From {CByte((value And &H3F) Or If(value > &H3F, &H40, 0))}
        value >>= 6
        Do While value > 0
            bytes.Add(CByte((value And &H7F) Or If(value > &H7F, &H80, 0)))
            value >>= 7
        Loop
        Return bytes.ToArray()
    End Function

    ''' <summary>Clicks a control as a user's click does, through its Click event.</summary>
    Public Shared Sub Click(ByVal control As Control)
        control.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>The items of a list box, with "/" for each "\" that the program joins.</summary>
    Public Shared Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(item) item.ToString.Replace("\", "/")).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = old_directory
        Directory.Delete(Root, True)
    End Sub
End Class
