' One class, so that the tests run one at a time: they share gbRegistered and Windows Forms.
Public Class MyKadLiteTests

    ''' <summary>
    ''' Subclasses the application class only to reach its protected OnCreateMainForm and MainForm,
    ''' so the test can inspect the startup form without running the application.
    ''' </summary>
    Private Class StartUp
        Inherits Global.MyKadLite.My.MyApplication

        Function MainFormCreated() As Global.System.Windows.Forms.Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Sub ApplicationOpensForm1AsMainForm()
        Using form = New StartUp().MainFormCreated()
            Assert.IsType(Of Global.MyKadLite.Form1)(form)
            Assert.Equal("MyKadLite", form.Text)
        End Using
    End Sub

    <Fact>
    Sub Form1RefusesWrongSerialAndEmptyName()
        Using form = New Global.MyKadLite.Form1()
            ' Show raises Load, which sets the label from gbRegistered, so this assertion expects
            ' the flag to be False here.
            form.Show()
            Assert.Equal("Unregistered copy", form.lblStatus.Text)
            form.txtName.Text = "Al"
            form.txtSN.Text = "ABCDEFGHIJKLMNOP"
            form.btnRegister.PerformClick()
            Assert.False(gbRegistered)
            Assert.Equal("Key refused: unregistered", form.lblStatus.Text)
            ' Clearing the label makes the next assertion prove that the second click wrote the
            ' text again.
            form.lblStatus.Text = ""
            ' txtSN keeps the refused serial, so this click changes only the name.
            form.txtName.Text = ""
            form.btnRegister.PerformClick()
            Assert.False(gbRegistered)
            Assert.Equal("Key refused: unregistered", form.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Sub DecodeRulesGivesMinusRuleNumberOutsideRange()
        ' The test treats '!' as outside every rule's range, so rule n must return -n.
        For rule = 1 To 6
            Assert.Equal(-rule, DecodeRules(rule, "!"c))
        Next
    End Sub

    <Fact>
    Sub GetProdMajorAndMinorDecodeVersion()
        Assert.Equal(110, GetProdMajor("BYkqSf"))
        Assert.Equal(112, GetProdMinor("BYkqSf"))
        ' A '!' in the first or fourth position makes the decoder return -1.
        Assert.Equal(-1, GetProdMajor("!YkqSf"))
        Assert.Equal(-1, GetProdMinor("BYk!Sf"))
    End Sub

    <Fact>
    Sub EncodeNamePadsShortSumAndKeepsSixCharacters()
        Assert.Equal("dMolXD", EncodeName("Al"))
        ' A 9000-character name must still yield exactly six characters.
        Assert.Equal("dTisZA", EncodeName(New String("z"c, 9000)))
    End Sub

    <Fact>
    Sub VerifySNRefusesWrongLengthAndChecksum()
        Assert.False(VerifySN("Al", "ABCDEFGHIJKLMNO"))
        ' This serial is sixteen characters long and contains EncodeName("Al") as characters 7 to
        ' 12, so by the test's name its refusal comes from the checksum.
        Assert.False(VerifySN("Al", "BYkqSfdMolXDAAAA"))
    End Sub

End Class
