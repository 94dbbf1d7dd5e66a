''' <summary>The libraries the viewer reads from its program folder (CAD Data).</summary>
Public Class LibraryDataTests

    ''' <summary>
    ''' For each shipped library: the first line is a fixed format text, the second the
    ''' tab-separated column names beginning .Component, .Process, .Land, and every data row must
    ''' have as many cells as there are names; each row's component is decrypted and its first ";"
    ''' field counted as its family, and each family named must reach at least two rows.
    ''' </summary>
    <Theory>
    <InlineData("BGA7351A.plb", "BGA LGA")>
    <InlineData("SMN7351A.plb", "CAE CHP CHPA LCC MELF MLD OSC PLCC CQFP QFP QFN SOIC SOD SOJ CFP SON SOT23 SOT223 TO")>
    Public Sub Each_family_has_two_readable_parts_in_its_default_library(library As String, families As String)
        Dim lines = File.ReadAllLines(Path.Combine(ShippedFolder, "CAD Data", library))
        Assert.Equal("PrivaRio V4 text Libfile", lines(0))
        Dim columns = lines(1).Split(vbTab(0))
        Assert.Equal({".Component", ".Process", ".Land"}, columns.Take(3).ToArray())
        Dim found As New Dictionary(Of String, Integer)
        For Each row In lines.Skip(2)
            Dim fields = row.Split(vbTab(0))
            Assert.Equal(columns.Length, fields.Length)
            Dim family = Utilities.DecryptComponent(fields(0), Utilities.ComponentPW).Split(";"c)(0)
            ' If gives 0 the first time a family appears, so found ends with each family's row
            ' count.
            found(family) = If(found.ContainsKey(family), found(family), 0) + 1
        Next
        For Each family In families.Split(" "c)
            Assert.True(found.ContainsKey(family) AndAlso found(family) >= 2, family & " has fewer than two parts")
        Next
    End Sub

End Class
