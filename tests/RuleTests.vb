''' <summary>
''' Covers helper rules that run without the Outlook window: how an access number is built from an
''' XML node's attributes and compared, how language names, cultures and country codes are looked
''' up, how a form change listener tracks and restores control values, and when one version counts
''' as out of date. Only the checks that create forms or controls go through Ui.Run, so those
''' controls live on the shared form thread. None of these tests call Ui.Fresh, because none of them
''' read or write stored settings.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub AccessNumbersReadTheirAttributesByPositionAndPrefixNorthAmericanTollFree()
        Dim access As New XmlDocument
        ' The Canadian number has no country prefix and gets "1-" in ToString. The UK entry's zone
        ' attribute is empty.
        access.LoadXml("<access><number zone='3' type='' city='' country='CA' bb='true' desc='Toll Free Canada'>8005550101</number>" &
                       "<number zone='' type='' city='' country='GB' bb='True' desc='Toll Free UK'>+44-800-555-0115</number></access>")
        Dim numbers = access.DocumentElement.ChildNodes.Cast(Of XmlNode).Select(
            Function(n) New AccessNumber(New KeyValuePair(Of String, XmlAttributeCollection)(n.InnerText, n.Attributes))).ToList()
        Assert.Equal("Toll Free Canada(1-8005550101)", numbers(0).ToString())
        Assert.Equal("CA", numbers(0).country_code)
        Assert.True(numbers(0).bb_support_allowed)
        ' The empty zone on the UK entry is expected to come out as InternationalTollFree.
        Assert.Equal(AccessNumber.ZoneType.InternationalTollFree, CType(numbers(1).zone, AccessNumber.ZoneType))
        Assert.Equal("+44-800-555-0115", numbers(1).PhoneNumber)
        ' A bb value of "True" with a capital T reads as false, while "true" enables it.
        Assert.False(numbers(1).bb_support_allowed)
        ' Equality is expected to follow the zone and the prefixed number, not the country or
        ' type. A US "Other" entry with zone 3 and the number 1-8005550101 equals the Canadian
        ' entry, the bare number in zone 1 does not, and a plain string never does.
        Assert.True(numbers(0).Equals(New AccessNumber(3, "US", "Other", "1-8005550101")))
        Assert.False(numbers(0).Equals(New AccessNumber(1, "CA", "Local", "8005550101")))
        Assert.False(numbers(0).Equals("1-8005550101"))
    End Sub

    <Fact>
    Public Sub CultureHelperLooksUpLanguagesAndCountries()
        ' A language name maps to a lower-case culture, a culture code passes through as written,
        ' and an unknown name gives an empty string.
        Assert.Equal("fr-ca", CultureHelper.GetCulture("Français"))
        Assert.Equal("FR-CA", CultureHelper.GetCulture("FR-CA"))
        Assert.Equal(String.Empty, CultureHelper.GetCulture("German"))
        Assert.Equal("CA", CultureHelper.GetStandardCountryCode("cda"))
        Assert.Equal("US", CultureHelper.GetStandardCountryCode("USA"))
        Assert.Equal("CA", CultureHelper.GetStandardCountryCode("CA"))
        ' Country codes are matched by case: "CA" passes through, while "ca" gives an empty
        ' string.
        Assert.Equal(String.Empty, CultureHelper.GetStandardCountryCode("ca"))
        Assert.Equal("French", CultureHelper.GetFullLanguageName("FR-CA"))
        Assert.Equal("English", CultureHelper.GetFullLanguageName("English"))
        Assert.Equal(String.Empty, CultureHelper.GetFullLanguageName("english"))
        Ui.Run(
            Sub()
                ' The title and a button's text are blanked first, so the expected text can only
                ' come from ChangeLanguage reapplying the en-CA resources.
                Dim advanced As New frmAdvanced With {.Text = String.Empty}
                advanced.btnClearSubject.Text = String.Empty
                CultureHelper.ChangeLanguage(advanced, "en-CA")
                Assert.Equal("Advanced", advanced.Text)
                Assert.Equal("Clear", advanced.btnClearSubject.Text)
                advanced.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub FormChangeListenerFindsChangesFromTheDefaultsAndRestoresThem()
        Ui.Run(
            Sub()
                Dim form As New Form
                Dim name As New TextBox With {.Name = "txtName", .Text = "Pat"}
                Dim flag As New CheckBox With {.Name = "chxFlag"}
                Dim group As New GroupBox With {.Name = "grpInfo"}
                group.Controls.Add(flag)
                form.Controls.AddRange({name, group})
                Dim listener As New FormChangeListener(form)
                ' Defaults must be remembered before changes are measured, and they include the
                ' check box nested inside the group box.
                listener.RememberDefaults()
                Assert.False(listener.DetectedFormChanges())
                name.Text = "Dana"
                flag.Checked = True
                Assert.True(listener.DetectedFormChanges())
                Assert.Equal("Dana", listener.Changes("txtName"))
                ' Changes maps each changed control's name to its current value as text, so a
                ' ticked check box reads "True".
                Assert.Equal("True", listener.Changes("chxFlag"))
                listener.RestoreDefaults()
                Assert.Equal("Pat", name.Text)
                Assert.False(flag.Checked)
                Assert.False(listener.DetectedFormChanges())
                name.Text = "Dana"
                Assert.True(listener.DetectedFormChanges())
                name.Text = "Pat"
                ' Setting a value back to its default counts as no change, because detection
                ' compares current values with the defaults.
                Assert.False(listener.DetectedFormChanges())
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlyALaterVersionIsOutOfDate()
        Ui.Run(
            Sub()
                Dim progress As New frmDownloadProgress
                ' Only a first version greater than the second counts as out of date. An equal or
                ' older first version returns False.
                Assert.True(progress.IsOutOfDate("2.0.0.0", "1.0.0.0"))
                Assert.False(progress.IsOutOfDate("1.0.0.0", "1.0.0.0"))
                Assert.False(progress.IsOutOfDate("1.0.0.0", "2.0.0.0"))
                progress.Dispose()
            End Sub)
    End Sub

End Class
