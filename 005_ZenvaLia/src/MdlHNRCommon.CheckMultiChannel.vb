' Compares one multi-channel entry, spindle i and channel j, between two project records and
' reports each setting that differs. Every difference goes to SetVerifyMulti or
' SetVerifyMultiResOrStage with a fixed item index, the FromPro value as the first text, the ToPro
' value second, and the project index Pidx. Matching fields make no call, so an identical channel
' reports nothing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO.Ports
Imports System.Data.SQLite
Imports Modbus.Device
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Module MdlHNRCommon

    ''' <summary>
    ''' i and j must index Spindle and both CH and MuChPara in each record. Checks run in item-index
    ''' order, so report calls come in that order.
    ''' </summary>
    Private Sub CheckMultiCh(ByVal ToPro As MdlHNRHeader.STR_PROJECT, ByVal FromPro As MdlHNRHeader.STR_PROJECT, _
                            ByVal Pidx As Integer, ByVal i As Integer, ByVal j As Integer)

        Dim k As Integer

        ' Names are compared after stripping surrounding spaces and then null characters, so
        ' padded buffers holding the same text count as equal.
        If Trim(ToPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar) <> Trim(FromPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar) Then
            SetVerifyMulti(i, j, 0, Trim(FromPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar), Trim(ToPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar), Pidx)
        End If

        ' Format with "0" turns each numeric value into whole-number text, so a batch count of 12
        ' is reported as "12".
        If ToPro.Spindle(i).MuChPara(j).iBatCount <> FromPro.Spindle(i).MuChPara(j).iBatCount Then
            SetVerifyMulti(i, j, 1, Format(FromPro.Spindle(i).MuChPara(j).iBatCount, "0"), Format(ToPro.Spindle(i).MuChPara(j).iBatCount, "0"), Pidx)
        End If

        If ToPro.Spindle(i).MuChPara(j).iBatCountMethod <> FromPro.Spindle(i).MuChPara(j).iBatCountMethod Then
            SetVerifyMulti(i, j, 2, Format(FromPro.Spindle(i).MuChPara(j).iBatCountMethod, "0"), Format(ToPro.Spindle(i).MuChPara(j).iBatCountMethod, "0"), Pidx)
        End If

        If ToPro.Spindle(i).MuChPara(j).iBatSize <> FromPro.Spindle(i).MuChPara(j).iBatSize Then
            SetVerifyMulti(i, j, 3, Format(FromPro.Spindle(i).MuChPara(j).iBatSize, "0"), Format(ToPro.Spindle(i).MuChPara(j).iBatSize, "0"), Pidx)
        End If

        If ToPro.Spindle(i).MuChPara(j).iToolLock <> FromPro.Spindle(i).MuChPara(j).iToolLock Then
            SetVerifyMulti(i, j, 4, Format(FromPro.Spindle(i).MuChPara(j).iToolLock, "0"), Format(ToPro.Spindle(i).MuChPara(j).iToolLock, "0"), Pidx)
        End If

        If ToPro.Spindle(i).MuChPara(j).iStageStop <> FromPro.Spindle(i).MuChPara(j).iStageStop Then
            SetVerifyMulti(i, j, 5, Format(FromPro.Spindle(i).MuChPara(j).iStageStop, "0"), Format(ToPro.Spindle(i).MuChPara(j).iStageStop, "0"), Pidx)
        End If

        ' Result slots k = 0 to 8 map to items 6 to 14, so iResult(3) becomes item 9. Both
        ' records' stage-channel arrays go along with the flag False.
        For k = 0 To 8
            If ToPro.Spindle(i).MuChPara(j).iResult(k) <> FromPro.Spindle(i).MuChPara(j).iResult(k) Then
                SetVerifyMultiResOrStage(i, j, 6 + k, Format(FromPro.Spindle(i).MuChPara(j).iResult(k), "0"), Format(ToPro.Spindle(i).MuChPara(j).iResult(k), "0"), Pidx, False, FromPro.Spindle(i).MuChPara(j).iStageCh, ToPro.Spindle(i).MuChPara(j).iStageCh)
            End If
        Next k


        ' Stage channels map to items 15 to 22 and stage torques to items 23 to 30. With k = 7
        ' these are 22 and 30, so the two ranges do not overlap.
        For k = 0 To 7
            If ToPro.Spindle(i).MuChPara(j).iStageCh(k) <> FromPro.Spindle(i).MuChPara(j).iStageCh(k) Then
                SetVerifyMultiResOrStage(i, j, 15 + k, Format(FromPro.Spindle(i).MuChPara(j).iStageCh(k), "0"), Format(ToPro.Spindle(i).MuChPara(j).iStageCh(k), "0"), Pidx, True, Nothing, Nothing)
            End If
            If ToPro.Spindle(i).MuChPara(j).iStageTrq(k) <> FromPro.Spindle(i).MuChPara(j).iStageTrq(k) Then
                SetVerifyMulti(i, j, 23 + k, Format(FromPro.Spindle(i).MuChPara(j).iStageTrq(k), "0"), Format(ToPro.Spindle(i).MuChPara(j).iStageTrq(k), "0"), Pidx)
            End If
        Next k

        ' Data output is item 31 and the logger data-output setting is item 33.
        If ToPro.Spindle(i).MuChPara(j).iDataOut <> FromPro.Spindle(i).MuChPara(j).iDataOut Then
            SetVerifyMulti(i, j, 31, Format(FromPro.Spindle(i).MuChPara(j).iDataOut, "0"), Format(ToPro.Spindle(i).MuChPara(j).iDataOut, "0"), Pidx)
        End If

        If ToPro.Spindle(i).MuChPara(j).iLoggerProhibitDataOut <> FromPro.Spindle(i).MuChPara(j).iLoggerProhibitDataOut Then
            SetVerifyMulti(i, j, 33, Format(FromPro.Spindle(i).MuChPara(j).iLoggerProhibitDataOut, "0"), Format(ToPro.Spindle(i).MuChPara(j).iLoggerProhibitDataOut, "0"), Pidx)
        End If


    End Sub

End Module
