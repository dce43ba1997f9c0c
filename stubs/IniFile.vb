' Stand-in for the INI library that JalraRo reads and writes JalraRo.ini and UT2K4Mod.ini with
' (namespace IniFile). No package registry serves it, so only the members that JalraRo calls are
' here: [section] lines, key=value lines, and lines starting with ";" as comments.
' Names match without regard to case, and a name already present is never added twice.
Imports System.IO

Namespace IniFile

    Public Class Key
        Public ReadOnly Name As String
        Public Property Value As String

        Friend Sub New(ByVal Name As String, ByVal Value As String)
            Me.Name = Name
            Me.Value = Value
        End Sub
    End Class

    Public Class Section
        Public ReadOnly Name As String
        Friend ReadOnly Keys As New List(Of Key)

        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class

    Public Class IniFile
        Private ReadOnly Sections As New List(Of Section)

        ' A missing file leaves the INI empty. Opening it, not File.Exists, tells whether it is
        ' there, so that under Mono with MONO_IOMAP=all its name matches without regard to case.
        Public Sub New(ByVal Path As String, ByVal Load As Boolean)
            If Not Load Then Return
            Dim Lines As String()
            Try
                Lines = File.ReadAllLines(Path)
            Catch Missing As FileNotFoundException
                Return
            Catch Missing As DirectoryNotFoundException
                Return
            End Try
            Dim Current As Section = Nothing
            For Each Line As String In Lines
                Line = Line.Trim()
                If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                    Current = AddSection(Line.Substring(1, Line.Length - 2).Trim(), False)
                ElseIf Current IsNot Nothing AndAlso Not Line.StartsWith(";") AndAlso Line.Contains("=") Then
                    Dim Equal As Integer = Line.IndexOf("="c)
                    AddKey(Line.Substring(0, Equal).Trim(), Line.Substring(Equal + 1).Trim(), Current.Name, False, Nothing)
                End If
            Next
        End Sub

        ' Both listings are copies, so a caller may add keys or sections while it walks one.
        Public Function GetSections() As List(Of Section)
            Return New List(Of Section)(Sections)
        End Function

        Public Function GetKeys(ByVal SectionName As String) As List(Of Key)
            Dim Found As Section = FindSection(SectionName)
            If Found Is Nothing Then Return New List(Of Key)
            Return New List(Of Key)(Found.Keys)
        End Function

        ' The flag, like AddKey's flag and comment, is taken as the callers pass it (always False
        ' and Nothing) and changes nothing here.
        Public Function AddSection(ByVal Name As String, ByVal Flag As Boolean) As Section
            Dim Found As Section = FindSection(Name)
            If Found Is Nothing Then
                Found = New Section(Name)
                Sections.Add(Found)
            End If
            Return Found
        End Function

        Public Function AddKey(ByVal Name As String, ByVal Value As String, ByVal SectionName As String, ByVal Flag As Boolean, ByVal Comment As String) As Key
            Dim Target As Section = AddSection(SectionName, False)
            Dim Found As Key = Target.Keys.Find(Function(K) SameName(K.Name, Name))
            If Found Is Nothing Then
                Found = New Key(Name, Value)
                Target.Keys.Add(Found)
            End If
            Return Found
        End Function

        Public Sub Save(ByVal Path As String)
            Dim Lines As New List(Of String)
            For Each S As Section In Sections
                Lines.Add("[" & S.Name & "]")
                For Each K As Key In S.Keys
                    Lines.Add(K.Name & "=" & K.Value)
                Next
                Lines.Add("")
            Next
            File.WriteAllLines(Path, Lines)
        End Sub

        Private Function FindSection(ByVal Name As String) As Section
            Return Sections.Find(Function(S) SameName(S.Name, Name))
        End Function

        Private Shared Function SameName(ByVal A As String, ByVal B As String) As Boolean
            Return String.Equals(A, B, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

End Namespace
