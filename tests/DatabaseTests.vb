Imports System.Runtime.Serialization.Formatters.Binary
Imports egThreatResult

''' <summary>The threat database and the file signatures.</summary>
<Collection("Program")>
Public Class DatabaseTests

    ''' <summary>
    ''' Reads the threat names back from the database file on disk, so a test can tell what has been
    ''' saved apart from what the window holds in memory.
    ''' </summary>
    Private Shared Function SavedNames() As String()
        Using db As FileStream = File.OpenRead(ThreatDatabaseFile)
            Return CType(New BinaryFormatter().Deserialize(db), List(Of egThreatUP)).Select(Function(t) t.THRObjectName).ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Selects a threat by its position in the combo, on the window's thread; a name that is not
    ''' listed gives IndexOf -1, which leaves no threat selected.
    ''' </summary>
    Private Shared Sub Pick(name As String)
        Ui(Sub() Window.comboBox1.SelectedIndex = Window.comboBox1.Items.IndexOf(name))
    End Sub

    <Fact>
    Public Sub PickedThreatIsShownGetDirectoryFillsAndClearAllEmpties()
        ' The test expects "Saved.Threat" to be in the loaded database already, and each box below
        ' to show one of its fields.
        Pick("Saved.Threat")
        Assert.Equal("Saved.Threat", Window.textBox5.Text)
        Assert.Equal({"SavedDir"}, Window.textBox2.Lines)
        Assert.Equal({"\saved.exe"}, Window.textBox3.Lines)
        Assert.Equal({"HKEY_CURRENT_USER\Software\SavedThreat"}, Window.textBox4.Lines)
        Assert.Equal({"savedproc"}, Window.textBox6.Lines)
        Raise(Window.linkLabel4Clear, "Click")
        Dim threatFile As String = NewFile("getdir/Malware", "run.exe", "x")
        IO.File.SetAttributes(threatFile, FileAttributes.ReadOnly)
        Ui(Sub() Window.folderBrowserDialog1.SelectedPath = Path.GetDirectoryName(threatFile))
        ' Answers OK to the folder dialog that linkLabel4AutoGet opens, so the path set just
        ' before is the one taken.
        AnswerSystemDialog(DialogResult.OK)
        Raise(Window.linkLabel4AutoGet, "Click")
        Assert.EndsWith("Malware", Window.textBox2.Text)
        ' The trailing empty line shows each file found is written followed by a line break.
        Assert.Equal({threatFile, ""}, Window.textBox3.Lines)
        Raise(Window.linkLabel4Clear, "Click")
        Assert.Equal({"", "", "", "", ""}, {Window.textBox5.Text, Window.textBox2.Text, Window.textBox3.Text, Window.textBox4.Text, Window.textBox6.Text})
    End Sub

    <Fact>
    Public Sub SectionLinksExpandOneSectionAndCollapseIt()
        ' Each pair is a section link and its panel: opening one sets its height to 175, the other
        ' four of the five panels keep 23, and panel21 always sits 5 pixels below panel15.
        For Each section In {(Window.linkLabel10, Window.panel10), (Window.linkLabel11, Window.panel12), (Window.linkLabel12, Window.panel15)}
            Raise(section.Item1, "Click")
            Assert.Equal(175, section.Item2.Height)
            Assert.Equal(1, {Window.panel10, Window.panel12, Window.panel15, Window.panel21, Window.panel31}.Count(Function(p) p.Height <> 23))
            Assert.Equal(Window.panel15.Top + Window.panel15.Height + 5, Window.panel21.Top)
        Next
        ' A second click on the open section collapses it; panel15 then starts 28 pixels below
        ' panel12's top, that is panel12's collapsed 23 plus the 5 pixel gap.
        Raise(Window.linkLabel12, "Click")
        Assert.Equal(23, Window.panel15.Height)
        Assert.Equal(Window.panel12.Top + 28, Window.panel15.Top)
    End Sub

    <Fact>
    Public Sub AddedThreatIsShownSavedAndRemoved()
        Ui(Sub()
               Window.textBox5.Text = "Added.Threat"
               Window.textBox2.Lines = {"AddedDir"}
               Window.textBox3.Lines = {"\added.exe"}
               Window.textBox4.Lines = {"HKEY_CURRENT_USER\Software\Added"}
               Window.textBox6.Lines = {"addedproc"}
           End Sub)
        Raise(Window.button1AddThr, "Click")
        ' label45 shows how many threats THRLIST holds after the add.
        Assert.Equal(THRLIST.Count.ToString(), Window.label45.Text)
        Raise(Window.linkLabel4Clear, "Click")
        Pick("Added.Threat")
        Assert.Equal("Added.Threat", Window.textBox5.Text)
        Assert.Equal({"addedproc"}, Window.textBox6.Lines)
        ' button1 writes the list to the database file, which SavedNames then reads.
        Raise(Window.button1, "Click")
        Assert.Contains("Added.Threat", SavedNames())
        ' Remove drops the picked threat; the combo and the list stay in step.
        Raise(Window.linkLabel13RemoveThrData, "Click")
        Assert.DoesNotContain("Added.Threat", Window.comboBox1.Items.Cast(Of String)())
        Assert.DoesNotContain("Added.Threat", THRLIST.Select(Function(t) t.THRObjectName))
        ' Equal also compares order, so the removal must take the same entry out of the combo and
        ' THRLIST.
        Assert.Equal(Window.comboBox1.Items.Cast(Of String)(), THRLIST.Select(Function(t) t.THRObjectName))
        Raise(Window.button1, "Click")
        Assert.DoesNotContain("Added.Threat", SavedNames())
    End Sub

    <Fact>
    Public Sub SignatureEditorSavesItsLines()
        ' The test edits the real signature file, so its lines are kept here and written back at
        ' the end.
        Dim signatures As String = Path.Combine(ProgramDir, "Data/cinki.txt")
        Dim original As String() = File.ReadAllLines(signatures)
        Raise(Window.linkLabel19, "Click")
        ' The first click opens the signature section at 500 pixels and enables its save button;
        ' the second click closes it and disables the button.
        Assert.Equal(500, Window.panel31.Height)
        Assert.True(Window.button2Sgnat.Enabled)
        ' Each line holds a 32-digit hex hash and a name, split by '|'.
        Ui(Sub() Window.textBox7.Lines = {"44d88612fea8a8f36de82e1278abb02f|EICAR-Test-File", "0123456789abcdef0123456789abcdef|Edited"})
        Raise(Window.button2Sgnat, "Click")
        Raise(Window.linkLabel19, "Click")
        Assert.False(Window.button2Sgnat.Enabled)
        ' The saved file must hold exactly the lines in the editor.
        Assert.Equal(Window.textBox7.Lines, File.ReadAllLines(signatures))
        File.WriteAllLines(signatures, original)
    End Sub
End Class
