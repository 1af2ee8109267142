''' <summary>
''' Holds the program's branding details in a shared two-dimensional string table and offers helpers
''' to fill it and read it back. setbrand has to run before getbrandedmsg, because until then every
''' cell is Nothing. setbrand writes the selected brand's values into column 0, at the rows named by
''' the BRAND constants. Most of those values are kept in encoded form and are passed through
''' asciicodec, whose mapping undoes itself.
''' </summary>
Module Module1
    ''' <summary>
    ''' Indexed as (field, brand): rows 0 to 10 pick a field through the BRAND constants and columns
    ''' 0 to 2 pick a brand, and setbrand only ever writes column 0.
    ''' </summary>
    Public brand(10, 2) As String
    ''' <summary>
    ''' BRANDVERSION and BRANDNAME are both 0, so they read and write the same cell.
    ''' </summary>
    Public Const BRANDVERSION = 0
    Public Const BRANDNAME = 0
    Public Const BRANDCOPYRIGHT = 1
    Public Const BRANDWEB = 2
    Public Const BRANDEMAIL = 3
    Public Const BRANDTOLLFREE = 4
    Public Const BRANDLOCAL = 5
    Public Const BRANDDESCRIPTION = 6
    Public Const BRANDDISCLAIMER = 7
    Public Const BRANDDNLD = 8
    Public Const BRANDRSRV9 = 9

    Public Const PORTALTEMPLATE = "http://IFX.Cyriria.ca"
    Public Sub setbrand()
        Dim brdname As String = String.Empty
        Dim brdcpright As String = String.Empty
        Dim brdweb As String = String.Empty
        Dim brdemail As String = String.Empty
        Dim brdtollfree As String = String.Empty
        Dim brdlocal As String = String.Empty
        Dim brddesc As String = String.Empty
        Dim brddisc As String = String.Empty
        Dim brddnld As String = String.Empty

        '1st Brand starts here
        brddesc = "Use this tool to quickly and easily create Outlook Calendar Appointments for your conference calls and send all the information to your participants.  Free to download, distribute and use subject to these terms. This application may not be modified, reverse engineered or altered in any way.  No warranties are expressed or implied by using this application tool."
        Select Case 0
            Case 0 'Always pick the first Brand
                brdname = asciicodec("²š" & ChrW(141) & "œŠ" & ChrW(141) & "–ß¼" & ChrW(144) & "‘™š" & ChrW(141) & "š‘œ–‘˜")
                brdcpright = asciicodec("²š" & ChrW(141) & "œŠ" & ChrW(141) & "–ß¼" & ChrW(144) & "‘™š" & ChrW(141) & "š‘œ–‘˜ßÍÏÏÌÒÍÏÎÎ")
                brdweb = asciicodec("ˆˆˆÑ’š" & ChrW(141) & "œŠ" & ChrW(141) & "–Ñœž")
                brdemail = asciicodec("œŒ¿’š" & ChrW(141) & "œŠ" & ChrW(141) & "–Ñœž")
                brdtollfree = asciicodec("ÎÒÇÏÏÒÇÏÇÒÏÇÉÎ")
                brdlocal = asciicodec("ËÎÉÒÊÏÈÒÎÉÎÉ")
                brddesc = brddesc & " Report problems to " & asciicodec("")
                brddisc = brdcpright & " All rights reserved. For more information about " & brdname & " visit " & brdweb
                brddnld = "www.cyriria.ca/css-bin/olschedulerdownload.asp" & ChrW(143)
                Exit Select
            Case 1
                'This is the second Brand
                brdname = "Northwind Teleline"
                brdcpright = "Northwind Teleline 2007"
                brdweb = "www.NorthwindTeleline.example"
                brdemail = "cs@NorthwindTeleline.example"
                brdtollfree = asciicodec("")
                brdlocal = asciicodec("ÔÎÒÊÇÊÒÉÆÇÒÎËÆÏ")
                brddisc = brdcpright & " All rights reserved. For more information about " & brdname & " visit " & brdweb
                brddnld = "www.northwindteleline.example/css-bin/olschedulerdownload.asp" & ChrW(143)
                Exit Select
        End Select

        'Now update the array list with the details
        brand(BRANDNAME, 0) = brdname
        brand(BRANDCOPYRIGHT, 0) = brdcpright
        brand(BRANDWEB, 0) = brdweb
        brand(BRANDEMAIL, 0) = brdemail
        brand(BRANDTOLLFREE, 0) = brdtollfree
        brand(BRANDLOCAL, 0) = brdlocal
        brand(BRANDDNLD, 0) = brddnld
    End Sub
    ''' <summary>
    ''' The brand parameter hides the module-level array, so the body has to name the array as
    ''' Module1.brand. Both indexes are narrowed to Short, so a value outside the Short range raises
    ''' an overflow error. A row past 10 or a column past 2 raises IndexOutOfRangeException. For
    ''' example, getbrandedmsg(BRANDWEB, 0) returns the web entry that setbrand stored.
    ''' </summary>
    Public Function getbrandedmsg(num As Long, brand As Long) As String
        Return Module1.brand(CType(num, Short), CType(brand, Short))
    End Function
    ''' <summary>
    ''' Replaces each character with the one whose code is 255 minus its own. For example, 'A' (65)
    ''' becomes code 190, and code 190 becomes 'A' again, so applying the function twice returns the
    ''' original text. An empty source gives an empty result, because the loop never runs.
    ''' </summary>
    Public Function asciicodec(ByVal source As String) As String

        Dim output As String = ""
        Dim i As Long
        For i = 1 To Len(source)
            ' Mid is 1-based, so i runs from 1 to the length of the string. Asc and Chr work in
            ' the current ANSI code page.
            output &= Chr(255 - Asc(Mid(source, CType(i, Short), 1)))
        Next
        Return output
    End Function

End Module
