Option Strict Off
Option Explicit On

Imports HnrPrint
Imports FarPoint.Win.Spread.CellType

Imports System.Data.OleDb
Partial Module MdlHNRCommon

    ''' <summary>
    ''' Compares the fastening-monitor settings of spindle Spd in both projects and reports each
    ''' differing value through SetVerifyTraceFasteningMoniSetting. Every call passes the FromPro
    ''' value before the ToPro value, and Pidx is passed on unchanged. A value that matches on both
    ''' sides is never reported, so two identical projects produce no calls at all.
    ''' </summary>
    Private Sub CheckTraceFasteningMoniSetting(ByVal ToPro As STR_PROJECT, ByVal FromPro As STR_PROJECT, ByVal Pidx As Integer, ByVal Spd As Integer)
        ' i walks the three panels and j the 99 points of each panel; both are used only by the
        ' nested loops at the end. The calls arrive in three groups and not in code order. Status
        ' colour and flash codes 18 to 41 come first, then EorDispData codes from 42 upward, then
        ' panel and point codes 1 to 17.
        Dim i As Integer
        ' Spd indexes Spindle in both projects with no range check here, so it must be a valid
        ' index into each project's Spindle before any comparison can run.
        Dim j As Integer

        ' These two hold the StatusColor(0) colours only so they can be formatted inside the If.
        ' They are set only when the values differ and are read nowhere else. Each later pair of
        ' locals follows the same pattern for one colour or flash value.
        Dim FmColor As Integer
        Dim ToColor As Integer

        ' Status colour and flash codes come in pairs for indexes 0 to 7: the colour code is 18 +
        ' 2 × index and the flash code is the colour code + 1. For example, StatusColor(3) reports
        ' its colour as 24 and its flash as 25. Format with "0" writes integers without group
        ' separators, so 255 becomes "255" and -1 becomes "-1".
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Color Then
            ' Worked case: a FromPro colour of 255 and a ToPro colour of 0 give
            ' SetVerifyTraceFasteningMoniSetting(Spd, 18, 0, 0, "255", "0", Pidx). The zeros in
            ' the third and fourth places mark a spindle-wide value with no panel or point, unlike
            ' the panel loop below, where those places are 1-based.
            FmColor = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Color
            ToColor = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 18, 0, 0, Format(FmColor, "0"), Format(ToColor, "0"), Pidx)
        End If

        Dim FlashFrom As Integer
        Dim FlashTo As Integer
        ' Flash is compared on its own, apart from Color. An entry whose colour and flash both
        ' changed therefore produces two calls, codes 18 and 19, while a change in only the flash
        ' produces code 19 alone.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Flash Then
            FlashFrom = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Flash
            FlashTo = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(0).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 19, 0, 0, Format(FlashFrom, "0"), Format(FlashTo, "0"), Pidx)
        End If

        Dim Fm1Color As Integer
        Dim To1Color As Integer

        ' StatusColor(1) colour: 18 + 2 × 1 = 20, and its flash, checked next, takes 21.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Color Then
            Fm1Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Color
            To1Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 20, 0, 0, Format(Fm1Color, "0"), Format(To1Color, "0"), Pidx)
        End If

        Dim Flash1From As Integer
        Dim Flash1To As Integer
        ' The flash of StatusColor(1) reports as 21, one above its colour code 20, keeping the
        ' pair adjacent.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Flash Then
            Flash1From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Flash
            Flash1To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(1).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 21, 0, 0, Format(Flash1From, "0"), Format(Flash1To, "0"), Pidx)
        End If

        Dim Fm2Color As Integer
        Dim To2Color As Integer

        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Color Then
            Fm2Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Color
            To2Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 22, 0, 0, Format(Fm2Color, "0"), Format(To2Color, "0"), Pidx)
        End If

        Dim Flash2From As Integer
        Dim Flash2To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Flash Then
            Flash2From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Flash
            Flash2To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(2).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 23, 0, 0, Format(Flash2From, "0"), Format(Flash2To, "0"), Pidx)
        End If

        Dim Fm3Color As Integer
        Dim To3Color As Integer

        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Color Then
            Fm3Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Color
            To3Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 24, 0, 0, Format(Fm3Color, "0"), Format(To3Color, "0"), Pidx)
        End If

        Dim Flash3From As Integer
        Dim Flash3To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Flash Then
            Flash3From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Flash
            Flash3To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(3).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 25, 0, 0, Format(Flash3From, "0"), Format(Flash3To, "0"), Pidx)
        End If

        Dim Fm4Color As Integer
        Dim To4Color As Integer

        ' StatusColor(4) colour: 18 + 2 × 4 = 26, with its flash at 27.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Color Then
            Fm4Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Color
            To4Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 26, 0, 0, Format(Fm4Color, "0"), Format(To4Color, "0"), Pidx)
        End If

        Dim Flash4From As Integer
        Dim Flash4To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Flash Then
            Flash4From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Flash
            Flash4To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(4).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 27, 0, 0, Format(Flash4From, "0"), Format(Flash4To, "0"), Pidx)
        End If

        Dim Fm5Color As Integer
        Dim To5Color As Integer

        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Color Then
            Fm5Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Color
            To5Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 28, 0, 0, Format(Fm5Color, "0"), Format(To5Color, "0"), Pidx)
        End If

        Dim Flash5From As Integer
        Dim Flash5To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Flash Then
            Flash5From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Flash
            Flash5To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(5).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 29, 0, 0, Format(Flash5From, "0"), Format(Flash5To, "0"), Pidx)
        End If

        Dim Fm6Color As Integer
        Dim To6Color As Integer

        ' StatusColor(6) colour: 18 + 2 × 6 = 30, with its flash at 31.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Color Then
            Fm6Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Color
            To6Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 30, 0, 0, Format(Fm6Color, "0"), Format(To6Color, "0"), Pidx)
        End If

        Dim Flash6From As Integer
        Dim Flash6To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Flash Then
            Flash6From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Flash
            Flash6To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(6).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 31, 0, 0, Format(Flash6From, "0"), Format(Flash6To, "0"), Pidx)
        End If

        Dim Fm7Color As Integer
        Dim To7Color As Integer

        ' StatusColor(7) ends the first run: 18 + 2 × 7 = 32 for colour and 33 for flash, which
        ' leaves 34 as the next free code for the shifted block.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Color Then
            Fm7Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Color
            To7Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 32, 0, 0, Format(Fm7Color, "0"), Format(To7Color, "0"), Pidx)
        End If

        Dim Flash7From As Integer
        Dim Flash7To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Flash Then
            Flash7From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Flash
            Flash7To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(7).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 33, 0, 0, Format(Flash7From, "0"), Format(Flash7To, "0"), Pidx)
        End If

        ' From this pair on, the digit in each local's name is one lower than the StatusColor
        ' index actually read. Fm8Color and To8Color hold StatusColor(9), and FmColor11 holds
        ' StatusColor(12). Go by the index in the expressions, not by the name, when changing a
        ' mapping.
        Dim Fm8Color As Integer
        Dim To8Color As Integer

        ' From here the index skips 8. StatusColor(9) to StatusColor(12) take codes 34 to 41, that
        ' is code = 16 + 2 × index, so StatusColor(10) reports 36 and 37. StatusColor(8) is not
        ' read by this method. The codes stay contiguous while the indexes do not, so no single
        ' formula gives the code across the whole block.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Color Then
            ' Worked case: the StatusColor(9) colour takes 16 + 2 × 9 = 34, so a colour of 3 in
            ' FromPro and 5 in ToPro reports (Spd, 34, 0, 0, "3", "5", Pidx).
            Fm8Color = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Color
            To8Color = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 34, 0, 0, Format(Fm8Color, "0"), Format(To8Color, "0"), Pidx)
        End If

        Dim Flash8From As Integer
        Dim Flash8To As Integer
        ' The flash of StatusColor(9) takes 35, the code after its colour, as in the first run.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Flash Then
            Flash8From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Flash
            Flash8To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(9).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 35, 0, 0, Format(Flash8From, "0"), Format(Flash8To, "0"), Pidx)
        End If

        Dim FmColor9 As Integer
        Dim ToColor9 As Integer

        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Color Then
            FmColor9 = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Color
            ToColor9 = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 36, 0, 0, Format(FmColor9, "0"), Format(ToColor9, "0"), Pidx)
        End If

        Dim Flash9From As Integer
        Dim Flash9To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Flash Then
            Flash9From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Flash
            Flash9To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(10).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 37, 0, 0, Format(Flash9From, "0"), Format(Flash9To, "0"), Pidx)
        End If

        Dim FmColor10 As Integer
        Dim ToColor10 As Integer

        ' StatusColor(11): 16 + 2 × 11 = 38 for colour and 39 for flash.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Color Then
            FmColor10 = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Color
            ToColor10 = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 38, 0, 0, Format(FmColor10, "0"), Format(ToColor10, "0"), Pidx)
        End If

        Dim Flash10From As Integer
        Dim Flash10To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Flash Then
            Flash10From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Flash
            Flash10To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(11).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 39, 0, 0, Format(Flash10From, "0"), Format(Flash10To, "0"), Pidx)
        End If

        Dim FmColor11 As Integer
        Dim ToColor11 As Integer

        ' StatusColor(12) is the last index read. Its colour takes 16 + 2 × 12 = 40, and its flash
        ' at 41 is the highest status code, which fixes where the EorDispData codes begin.
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Color <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Color Then
            FmColor11 = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Color
            ToColor11 = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Color
            SetVerifyTraceFasteningMoniSetting(Spd, 40, 0, 0, Format(FmColor11, "0"), Format(ToColor11, "0"), Pidx)
        End If

        Dim Flash11From As Integer
        Dim Flash11To As Integer
        If ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Flash <> FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Flash Then
            Flash11From = FromPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Flash
            Flash11To = ToPro.Spindle(Spd).TraceFastenMonitorData.StatusColor(12).Flash
            SetVerifyTraceFasteningMoniSetting(Spd, 41, 0, 0, Format(Flash11From, "0"), Format(Flash11To, "0"), Pidx)
        End If

        ' The loop bound comes from ToPro's EorDispData, so FromPro's array must hold at least as
        ' many entries or the FromPro lookup throws IndexOutOfRangeException. Codes start at 42,
        ' right after the last status code, 41. For example, entry d = 3 reports as code 45. A
        ' longer array extends the code range by one code per entry.
        For d = 0 To ToPro.Spindle(Spd).TraceFastenMonitorData.EorDispData.Length - 1
            If ToPro.Spindle(Spd).TraceFastenMonitorData.EorDispData(d) <> FromPro.Spindle(Spd).TraceFastenMonitorData.EorDispData(d) Then
                ' Both flags start at "0", the value reported for a side that is not marked
                ' positive.
                Dim From11Flash As String = "0"
                Dim To11Flash As String = "0"
                ' The report carries "0"/"1" flags, not the raw values. ToPro's value is only
                ' examined when FromPro's value is not positive; otherwise To11Flash keeps its
                ' default "0".
                If FromPro.Spindle(Spd).TraceFastenMonitorData.EorDispData(d) > 0 Then
                    From11Flash = "1"
                Else
                    ' This is reached only when FromPro's value is zero or negative. A positive
                    ' ToPro value then sets the To flag, and a non-positive one leaves both flags
                    ' at "0".
                    If ToPro.Spindle(Spd).TraceFastenMonitorData.EorDispData(d) > 0 Then
                        To11Flash = "1"
                    End If
                End If

                ' The third and fourth arguments are 0, as for the status codes, because each
                ' entry is spindle-wide; d = 0 reports as 42 and d = 5 as 47.
                SetVerifyTraceFasteningMoniSetting(Spd, 42 + d, 0, 0, From11Flash, To11Flash, Pidx)
            End If
        Next

        ' There are three panels, indexes 0 to 2. Each is reported 1-based in the third argument,
        ' with 0 in the fourth. Panel-level codes run from 1 to 10 and point-level codes from 11
        ' to 17, all below the status codes that start at 18. Both projects must hold at least
        ' three PanelData entries.
        For i = 0 To 2
            ' Numeric panel fields are turned into text with CStr only after a difference is
            ' found, so equal values cost no conversion. AssignStartJobNo takes code 1, and for
            ' panel index 0 it reports with 1 in the third place.
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignStartJobNo <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignStartJobNo Then
                SetVerifyTraceFasteningMoniSetting(Spd, 1, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignStartJobNo), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignStartJobNo), Pidx)
            End If
            ' AssignEndJobNo, code 2, is compared apart from AssignStartJobNo, so a range with
            ' both ends changed yields two calls.
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignEndJobNo <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignEndJobNo Then
                SetVerifyTraceFasteningMoniSetting(Spd, 2, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignEndJobNo), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).AssignEndJobNo), Pidx)
            End If
            ' Trim removes spaces, then Trim(vbNullChar) strips the null padding of the stored
            ' text, so padding length alone never counts as a difference. Spaces that sit in front
            ' of the nulls remain: "AB " followed by nulls compares as "AB ". The trimmed forms
            ' are also what gets reported. Trim turns Nothing into "", so a Nothing name and an
            ' empty name compare equal.
            If Trim(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PanelName).Trim(vbNullChar) <> Trim(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PanelName).Trim(vbNullChar) Then
                ' The reported strings come from running the same trim chain again, so what
                ' appears in the report matches exactly what was compared.
                SetVerifyTraceFasteningMoniSetting(Spd, 3, i + 1, 0, Trim(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PanelName).Trim(vbNullChar), Trim(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PanelName).Trim(vbNullChar), Pidx)
            End If
            ' ImagePath follows the same trim rule as PanelName and takes code 4.
            If Trim(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePath).Trim(vbNullChar) <> Trim(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePath).Trim(vbNullChar) Then
                SetVerifyTraceFasteningMoniSetting(Spd, 4, i + 1, 0, Trim(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePath).Trim(vbNullChar), Trim(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePath).Trim(vbNullChar), Pidx)
            End If
            ' Position and size are split into separate components, one code each: ImagePos X 5
            ' and Y 6, ImageSize Width 7 and Height 8, JobJudgePos X 9 and Y 10. An image moved on
            ' both axes therefore produces two calls, not one.
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.X <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.X Then
                SetVerifyTraceFasteningMoniSetting(Spd, 5, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.X), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.X), Pidx)
            End If
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.Y <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.Y Then
                SetVerifyTraceFasteningMoniSetting(Spd, 6, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.Y), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImagePos.Y), Pidx)
            End If
            ' Width and Height are compared independently, so resizing in one dimension reports
            ' only that code, 7 or 8.
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Width <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Width Then
                SetVerifyTraceFasteningMoniSetting(Spd, 7, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Width), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Width), Pidx)
            End If
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Height <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Height Then
                SetVerifyTraceFasteningMoniSetting(Spd, 8, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Height), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).ImageSize.Height), Pidx)
            End If
            ' JobJudgePos X and Y are also compared separately; a change in only Y reports code 10
            ' alone.
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.X <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.X Then
                SetVerifyTraceFasteningMoniSetting(Spd, 9, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.X), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.X), Pidx)
            End If
            If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.Y <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.Y Then
                SetVerifyTraceFasteningMoniSetting(Spd, 10, i + 1, 0, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.Y), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).JobJudgePos.Y), Pidx)
            End If
            ' Each panel has 99 points, reported 1-based in the fourth argument. For example,
            ' PosData(0) of panel index 1 reports as panel 2, point 1. Both projects must hold at
            ' least 99 PosData entries per panel.
            For j = 0 To 98
                ' LayoutAssign, code 11, is converted with ToString instead of CStr, and only
                ' after the values differ. Worked case: panel index 0, point j = 4 reports as
                ' (Spd, 11, 1, 5, From1, To1, Pidx).
                If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).LayoutAssign <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).LayoutAssign Then
                    Dim From1 As String = FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).LayoutAssign.ToString()
                    Dim To1 As String = ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).LayoutAssign.ToString()
                    SetVerifyTraceFasteningMoniSetting(Spd, 11, i + 1, j + 1, From1, To1, Pidx)
                End If
                ' PointLayoutPos X and Y take codes 12 and 13, each compared and reported on its
                ' own.
                If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.X <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.X Then
                    SetVerifyTraceFasteningMoniSetting(Spd, 12, i + 1, j + 1, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.X), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.X), Pidx)
                End If
                If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.Y <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.Y Then
                    SetVerifyTraceFasteningMoniSetting(Spd, 13, i + 1, j + 1, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.Y), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).PointLayoutPos.Y), Pidx)
                End If
                ' EorLayoutPos X and Y take codes 14 and 15. As with PointLayoutPos, a change in
                ' both axes gives two calls.
                If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.X <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.X Then
                    SetVerifyTraceFasteningMoniSetting(Spd, 14, i + 1, j + 1, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.X), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.X), Pidx)
                End If
                If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.Y <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.Y Then
                    SetVerifyTraceFasteningMoniSetting(Spd, 15, i + 1, j + 1, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.Y), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).EorLayoutPos.Y), Pidx)
                End If
                ' JobNo takes code 16. Worked case: the last point of the last panel, i = 2 and j
                ' = 98, reports as (Spd, 16, 3, 99, ...).
                If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).JobNo <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).JobNo Then
                    SetVerifyTraceFasteningMoniSetting(Spd, 16, i + 1, j + 1, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).JobNo), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).JobNo), Pidx)
                End If
                ' StepNo, code 17, is checked even when JobNo at the same point already differed,
                ' so one point can produce several calls; 17 is the top of the range below the
                ' status codes.
                If ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).StepNo <> FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).StepNo Then
                    SetVerifyTraceFasteningMoniSetting(Spd, 17, i + 1, j + 1, CStr(FromPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).StepNo), CStr(ToPro.Spindle(Spd).TraceFastenMonitorData.PanelData(i).PosData(j).StepNo), Pidx)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Compares the socket-tray settings of the two projects. Only Spindle(0) is read, so
    ''' SocketTraySetupData on any other spindle never reaches the report. Both projects need at
    ''' least one spindle.
    ''' </summary>
    Private Sub CheckSTraySettings(ByVal ToPro As STR_PROJECT, ByVal FromPro As STR_PROJECT, ByVal Pidx As Integer)
        ' The arguments keep this method's order, ToPro before FromPro, which is the reverse of
        ' the From-then-To order used for the reported values above. Pidx is forwarded unchanged,
        ' and the comparison itself happens inside CheckSTrayParam.
        CheckSTrayParam(ToPro.Spindle(0).SocketTraySetupData, FromPro.Spindle(0).SocketTraySetupData, Pidx)

    End Sub
End Module
