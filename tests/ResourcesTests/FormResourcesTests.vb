Imports System.Collections
Imports System.Globalization
Imports System.Resources
Imports Xunit

' The forms and controls lay themselves out from their embedded .resx; under Mono every entry must
' read back through the resource reader, and the controls must end up inside the form, apart.
Public Class FormResourcesTests

    ''' <summary>
    ''' Only the assembly of each type is used; the types just select which compiled assemblies have
    ''' their resources checked.
    ''' </summary>
    Private Shared ReadOnly Assemblies As Reflection.Assembly() = {
        GetType(PRIDARIX.CyriVik.Forms.frmSplash).Assembly,
        GetType(PRIDARIX.CyriVik.Controls.frmMarkingListe).Assembly,
        GetType(PRIDARIX.CyriVik.Forms.UserDialog).Assembly}

    <Fact>
    Public Sub EveryEmbeddedResourceReadsBack()
        For Each asm In Assemblies
            ' Compiled .resx files are embedded under names ending in .resources, so an assembly
            ' with none fails NotEmpty at once.
            Dim names = asm.GetManifestResourceNames().Where(Function(n) n.EndsWith(".resources")).ToList()
            Assert.NotEmpty(names)
            For Each name In names
                ' ResourceManager wants the base name without the suffix, e.g.
                ' Forms.frmSplash.resources gives Forms.frmSplash.
                Dim rm As New ResourceManager(name.Substring(0, name.Length - ".resources".Length), asm)
                Dim count = 0
                ' Invariant culture, createIfNotExists True and tryParents False read only the
                ' neutral resources, so each entry here has gone through the resource reader.
                For Each entry As DictionaryEntry In rm.GetResourceSet(CultureInfo.InvariantCulture, True, False)
                    Assert.True(entry.Value IsNot Nothing, name & ": " & CStr(entry.Key))
                    ' ApplyResources hands these to the panel as they are; Mono takes only deserialized ones.
                    If TypeOf entry.Value Is TableLayoutSettings Then
                        Using tlp As New TableLayoutPanel()
                            ' Assigning the settings is the step that fails on Mono for a value
                            ' the panel does not accept; the panel is disposed right after.
                            tlp.LayoutSettings = DirectCast(entry.Value, TableLayoutSettings)
                        End Using
                    End If
                    count += 1
                Next
                ' A resource file that yields no entries counts as a failure.
                Assert.True(count > 0, name)
            Next
        Next
    End Sub

    <Fact>
    Public Sub MarkingListLaysOutItsControlsInsideTheFormAndApart()
        Using frm As New PRIDARIX.CyriVik.Controls.frmMarkingListe("Markings found", New String() {"A1", "A2"})
            ' Layout runs first so that Bounds reflect the docking and anchoring read from
            ' resources.
            frm.PerformLayout()
            Dim shown = frm.Controls.Cast(Of Control)().ToList()
            Assert.True(shown.Count >= 4)
            For Each c In shown
                Assert.True(frm.ClientRectangle.Contains(c.Bounds), c.Name & " " & c.Bounds.ToString())
                Assert.False(String.IsNullOrEmpty(c.Name))
                ' Every pair is checked in both orders; any overlap names both controls.
                For Each other In shown.Where(Function(o) o IsNot c)
                    Assert.False(c.Bounds.IntersectsWith(other.Bounds), c.Name & " overlaps " & other.Name)
                Next
            Next
            Assert.Contains(shown, Function(c) c.Text = "OK")
        End Using
    End Sub
End Class
