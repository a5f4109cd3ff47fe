Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'put the Seng_LBDATA Data

    '判断文本在窗体中的位置是否已初始化

    Public Function Send_JMDATA_All() As Boolean
        ' Starts as False and becomes True once any screen passes PD_JMSend_ture. It is set back
        ' to False at the end if no screen's data was actually added. The built data leaves
        ' through the shared strings Seng_LBDATA (the header and area records) and Seng_TWDATA
        ' (the image data), not through the return value.
        Send_JMDATA_All = False

        Dim FQ_Pic_FileName As String
        Dim JMM As Short
        Dim FQ_Src_File As String
        Dim FQ_TW_Data As String
        Dim M_Pnl As Panel
        Dim FQ_X, FQ_Y As Short
        Dim FQXP, FQYP As Short
        Dim FQLXP, FQLYP As Short
        Dim FQPINGXS As Short
        Dim FQ_Image_Cou As Short

        Dim Jm_Controls() As Control
        ' Searches all of FPanel1, children included, for controls named "NB". Only the Label ones
        ' are handled below, and the program text of each one's screen is read from the "JMRTF"
        ' control of its parent panel.
        Jm_Controls = Me.FPanel1.Controls.Find("NB", True)
        ' Both output strings are emptied here, so every call builds them from scratch, and
        ' callers read them after this returns.
        Seng_LBDATA = ""
        Seng_TWDATA = ""
        Dim One_FQ_LBTXT As String
        Dim Pic_LBTXT As String
        Dim SWF_Path As String
        ' Running offset in bytes, counted as hex length divided by 2, into the image data. It is
        ' never reset inside the loops, so it keeps growing across every area of every screen
        ' handled in this call.
        Dim DZ_DATA_Long As Long
        Dim FQ_TWDATA As String
        ' Counts only the screens whose data was appended. At the end it becomes the one-byte
        ' count written in front of all screen headers.
        Dim SEndImage_Cou As Short = 0

        Dim FQ_Path As String

        Dim Tian_No_TW As Boolean
        Dim Look_Dmt_ture As Boolean
        Dim Look_No_Null As Boolean
        Dim SendledData_Long As Long

        '判断是不是发送全页发送时
        For Each Con In Jm_Controls
            If TypeOf Con Is Label Then
                M_Pnl = Con.Parent
                FQ_Pic_FileName = M_Pnl.Controls.Item("JMRTF").Text
                If PD_JMSend_ture(FQ_Pic_FileName) Then
                    Send_JMDATA_All = True

                    ' The first character of the program text is this screen's area count. For
                    ' example, a text starting "3" makes the loop below visit areas 1, 2 and 3.
                    ' Because it is a single digit, "0" & LED_FQ_NuB is always two hex characters.
                    LED_FQ_NuB = Val(Mid(FQ_Pic_FileName, 1, 1))
                    ' Each screen header is a fixed hex marker, then the area count as one byte,
                    ' then 36 zero bytes.
                    Seng_LBDATA = Seng_LBDATA & "4C4359"
                    Seng_LBDATA = Seng_LBDATA & "0" & LED_FQ_NuB
                    For JMM = 1 To 36
                        Seng_LBDATA = Seng_LBDATA & "00"
                    Next

                    One_FQ_LBTXT = ""
                    Pic_LBTXT = ""
                    SWF_Path = ""
                    FQ_Image_Cou = 0

                    ' Every area adds one record to One_FQ_LBTXT, whether or not it has data. An
                    ' area with no [FQ00n] block still gets its position fields followed by 30
                    ' zero bytes.
                    For JMM = 0 To LED_FQ_NuB - 1
                        Look_Dmt_ture = False
                        Look_No_Null = False
                        ' Each area starts with no data, frame data or blank-text flag of its own.
                        FQ_TWDATA = ""
                        FQ_Path = ""
                        Tian_No_TW = False

                        ' The text between the [FQ00n] markers is the area record as
                        ' EditForm.Button1_Click writes it. Character 1 is the type digit (0 text,
                        ' 1 rich text there), followed by four two-digit fields at positions 2, 4,
                        ' 6 and 8, taken from the indexes of Acont1, TSS1, TSST1 and TSB1.
                        FQ_Src_File = Find_Chr_Datas(FQ_Pic_FileName, "[FQ00" & JMM + 1 & "]")
                        If FQ_Src_File <> "" Then

                            ' Characters 8-9 hold the TSB1 index, the value Frame_Nub uses, so any
                            ' nonzero value marks this area as framed.
                            FQPINGXS = Val(Mid(FQ_Src_File, 8, 2))
                            If FQPINGXS <> 0 Then
                                Look_Dmt_ture = True
                            End If
                        End If

                        ' For a framed area, the FQSX/FQSY values (EditForm draws the area at FQSX
                        ' by FQSY) shrink by 4 and FQLX/FQLY grow by 2. For example, 64 and 16
                        ' become 60 and 12, and 0 becomes 2, so the content sits inside the frame.
                        If Look_Dmt_ture Then
                            FQXP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQSX" & JMM + 1 & "]")) - 4
                            FQYP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQSY" & JMM + 1 & "]")) - 4
                            FQLXP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQLX" & JMM + 1 & "]")) + 2
                            FQLYP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQLY" & JMM + 1 & "]")) + 2
                        Else
                            FQXP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQSX" & JMM + 1 & "]"))
                            FQYP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQSY" & JMM + 1 & "]"))
                            FQLXP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQLX" & JMM + 1 & "]"))
                            FQLYP = Val(Find_Chr_Datas(FQ_Pic_FileName, "[FQLY" & JMM + 1 & "]"))
                        End If
                        ' X-type values go through Adders_4B as 4 hex digits, and Y-type values go
                        ' out as a single byte. Hex adds no leading zero, so values under 16 get
                        ' one: 12 becomes "0C", while 32 becomes "20".
                        One_FQ_LBTXT = One_FQ_LBTXT & Adders_4B(FQXP, 4)
                        If FQYP < 16 Then
                            One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQYP)
                        Else
                            One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQYP)
                        End If
                        One_FQ_LBTXT = One_FQ_LBTXT & Adders_4B(FQLXP, 4)
                        If FQLYP < 16 Then
                            One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQLYP)
                        Else
                            One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQLYP)
                        End If
                        ' Four zero bytes follow the position and size fields. With Adders_4B
                        ' giving the 4 digits asked for, this first part of the record is 10
                        ' bytes.
                        One_FQ_LBTXT = One_FQ_LBTXT & "00000000"
                        ' These shared counts are read after the data builders below run, so they
                        ' are reset for every area. The record then takes whatever values they
                        ' hold at that point.
                        PingShu = 0
                        SWF_PingShu = 0
                        Frame_PingShu = 0

                        If FQ_Src_File <> "" Then
                            ' FQPINGXS is reused here for characters 2-3, the first two-digit
                            ' field, and is passed as the last argument of RTF_YL_Data.
                            FQPINGXS = Val(Mid(FQ_Src_File, 2, 2))
                            ' Inside a [DMT-RTF] area, a [TW-RTF] block, a picture list [DMT_Pli]
                            ' and a GIF [DMT_GIF] are tried in that order, and only the first one
                            ' found is used.
                            FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[DMT-RTF]")
                            If FQ_TW_Data <> "" Then
                                FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[TW-RTF]")
                                If FQ_TW_Data <> "" Then
                                    ' RTF_XP and RTF_YP are the offsets EditForm stores from
                                    ' XPdata1 and YPdata1. Characters 4 and 5 of the [TW-RTF]
                                    ' block are the DQ alignment digit and the DSH digit, because
                                    ' EditForm writes the bold, italic and underline digits before
                                    ' them.
                                    FQ_X = Find_Chr_Datas(FQ_TW_Data, "[RTF_XP]")
                                    FQ_Y = Find_Chr_Datas(FQ_TW_Data, "[RTF_YP]")
                                    FQ_TWDATA = RTF_YL_Data(Find_Chr_Datas(FQ_TW_Data, "[RTFDATA]"), Val(Mid(FQ_TW_Data, 4, 1)), Val(Mid(FQ_TW_Data, 5, 1)), FQXP, FQYP, FQ_X, FQ_Y, FQPINGXS)

                                    ' Only when SWF_PingShu is nonzero, a hidden RichTextBox loads
                                    ' the RTF just to test whether its plain text is blank. A
                                    ' blank text sets Tian_No_TW, which later writes fixed bytes
                                    ' in place of the four field bytes. The box is disposed right
                                    ' away.
                                    If SWF_PingShu <> 0 Then
                                        Dim MY_RTF_RE As New System.Windows.Forms.RichTextBox
                                        MY_RTF_RE.Rtf = Find_Chr_Datas(FQ_TW_Data, "[RTFDATA]")
                                        If Trim(MY_RTF_RE.Text) = "" Then Tian_No_TW = True
                                        MY_RTF_RE.Dispose()
                                    End If
                                    Pic_LBTXT = Pic_LBTXT & FQ_TWDATA
                                Else
                                    SWF_Patha = ""
                                    FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[DMT_Pli]")
                                    If FQ_TW_Data <> "" Then
                                        ' [DMT_PliS] holds the picture count. Paths [DMT_PPath0]
                                        ' up to count-1 are converted by Pic_data and appended in
                                        ' order, so a count of 3 reads paths 0, 1 and 2.
                                        FQ_X = Find_Chr_Datas(FQ_Src_File, "[DMT_PliS]")
                                        PingShu = 0
                                        For FQ_Y = 0 To FQ_X - 1
                                            SWF_Patha = Find_Chr_Datas(FQ_Src_File, "[DMT_PPath" & FQ_Y & "]")
                                            FQ_TWDATA = FQ_TWDATA & Pic_data(SWF_Patha, False)
                                        Next
                                        Pic_LBTXT = Pic_LBTXT & FQ_TWDATA
                                    Else
                                        FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[DMT_GIF]")
                                        If FQ_TW_Data <> "" Then
                                            ' A GIF area uses a single path and is converted at
                                            ' LED_X by LED_Y, not at the area's own size.
                                            SWF_Patha = Find_Chr_Datas(FQ_Src_File, "[DMT_GPath]")
                                            FQ_TWDATA = Gif_data(SWF_Patha, LED_X, LED_Y, False)
                                            Pic_LBTXT = Pic_LBTXT & FQ_TWDATA
                                        End If
                                    End If
                                End If
                            Else
                                ' For areas without [DMT-RTF], the checks run in order: rich text,
                                ' then [Tim-Data], [Dat-Data] and [TMP-Data], and the first match
                                ' wins. Each of the last three sets PingShu to 1 and builds a
                                ' short record: a font code from TDT_Font_ZY, one-byte fields from
                                ' its leading characters, then zero bytes.
                                FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[TW-RTF]")
                                If FQ_TW_Data <> "" Then
                                    FQ_X = Find_Chr_Datas(FQ_TW_Data, "[RTF_XP]")
                                    FQ_Y = Find_Chr_Datas(FQ_TW_Data, "[RTF_YP]")
                                    FQ_TWDATA = RTF_YL_Data(Find_Chr_Datas(FQ_TW_Data, "[RTFDATA]"), Val(Mid(FQ_TW_Data, 4, 1)), Val(Mid(FQ_TW_Data, 5, 1)), FQXP, FQYP, FQ_X, FQ_Y, FQPINGXS)
                                    Pic_LBTXT = Pic_LBTXT & FQ_TWDATA
                                Else
                                    FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[Tim-Data]")
                                    FQ_TWDATA = ""
                                    If FQ_TW_Data <> "" Then
                                        PingShu = 1
                                        FQ_TWDATA = TDT_Font_ZY(Find_Chr_Datas(FQ_TW_Data, "[Tim-ENFONT]"))
                                        ' Hex converts the one-character digit, so "5" gives "05"
                                        ' once the "0" is added. The single character limits this
                                        ' field to 0-9.
                                        FQ_TWDATA = FQ_TWDATA & "0" & Hex(Mid(FQ_TW_Data, 1, 1))
                                        FQ_TWDATA = FQ_TWDATA & "0101"
                                        FQ_TWDATA = FQ_TWDATA & "0" & Hex(Mid(FQ_TW_Data, 2, 1))
                                        FQ_TWDATA = FQ_TWDATA & "0000000000"
                                        Pic_LBTXT = Pic_LBTXT & FQ_TWDATA
                                    Else
                                        FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[Dat-Data]")
                                        If FQ_TW_Data <> "" Then
                                            PingShu = 1
                                            FQ_TWDATA = TDT_Font_ZY(Find_Chr_Datas(FQ_TW_Data, "[Dat-ENFONT]"))
                                            FQ_TWDATA = FQ_TWDATA & "0" & Hex(Mid(FQ_TW_Data, 1, 1))
                                            FQ_TWDATA = FQ_TWDATA & "0101"
                                            ' The date field is two characters, so it can reach 16
                                            ' or more and only gets the leading zero below 16. For
                                            ' example, "12" becomes "0C" and "20" becomes "14".
                                            Dim FQ_Date_Str As String = Mid(FQ_TW_Data, 2, 2)
                                            If Val(FQ_Date_Str) < 16 Then
                                                FQ_TWDATA = FQ_TWDATA & "0" & Hex(FQ_Date_Str)
                                            Else
                                                FQ_TWDATA = FQ_TWDATA & Hex(FQ_Date_Str)
                                            End If
                                            FQ_TWDATA = FQ_TWDATA & "0000000000"
                                            Pic_LBTXT = Pic_LBTXT & FQ_TWDATA
                                        Else
                                            FQ_TW_Data = Find_Chr_Datas(FQ_Src_File, "[TMP-Data]")
                                            If FQ_TW_Data <> "" Then
                                                PingShu = 1
                                                FQ_TWDATA = TDT_Font_ZY(Find_Chr_Datas(FQ_TW_Data, "[TMP-FONT]"))
                                                FQ_TWDATA = FQ_TWDATA & "0" & Hex(Mid(FQ_TW_Data, 1, 1))
                                                FQ_TWDATA = FQ_TWDATA & "0101"
                                                FQ_TWDATA = FQ_TWDATA & "0" & Hex(Mid(FQ_TW_Data, 2, 1))
                                                FQ_TWDATA = FQ_TWDATA & "0000000000"
                                                Pic_LBTXT = Pic_LBTXT & FQ_TWDATA
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' After the area data come PingShu as 4 hex digits and then the type
                            ' byte from character 1.
                            One_FQ_LBTXT = One_FQ_LBTXT & Adders_4B(PingShu, 4)
                            FQ_X = Val(Mid(FQ_Src_File, 1, 1))
                            ' Types 2 and 3 are sent to the board as type 1.
                            If FQ_X = 2 Or FQ_X = 3 Then FQ_X = 1 ''''判断获取停留在当前区域BUG
                            One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQ_X)
                            ' A blank rich text writes the fixed "01010000". Otherwise the four
                            ' two-digit fields go out as one byte each, and the second field is
                            ' sent one higher than stored. For example, fields 03, 05, 02, 01
                            ' become "03060201".
                            If Tian_No_TW Then
                                One_FQ_LBTXT = One_FQ_LBTXT & "01010000"
                            Else
                                If FQPINGXS < 16 Then
                                    One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQPINGXS)
                                Else
                                    One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQPINGXS)
                                End If
                                FQPINGXS = Val(Mid(FQ_Src_File, 4, 2)) + 1
                                If FQPINGXS < 16 Then
                                    One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQPINGXS)
                                Else
                                    One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQPINGXS)
                                End If
                                FQPINGXS = Val(Mid(FQ_Src_File, 6, 2))
                                If FQPINGXS < 16 Then
                                    One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQPINGXS)
                                Else
                                    One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQPINGXS)
                                End If
                                FQPINGXS = Val(Mid(FQ_Src_File, 8, 2))
                                If FQPINGXS < 16 Then
                                    One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQPINGXS)
                                Else
                                    One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQPINGXS)
                                End If
                            End If

                            ' Two fixed bytes, each "02".
                            One_FQ_LBTXT = One_FQ_LBTXT & "02"
                            One_FQ_LBTXT = One_FQ_LBTXT & "02" ''''''多帧情况的判定
                            ' On the normal path FQPINGXS now holds characters 8-9, the frame
                            ' index. A nonzero frame puts Frame_Pli_Data's hex in front of the
                            ' area's picture data and sets the frame count written next.
                            If FQPINGXS <> 0 Then
                                FQ_Path = Frame_Pli_Data(FQPINGXS)
                                Pic_LBTXT = FQ_Path & Pic_LBTXT
                            End If

                            If Frame_PingShu < 16 Then
                                One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(Frame_PingShu)
                            Else
                                One_FQ_LBTXT = One_FQ_LBTXT & Hex(Frame_PingShu)
                            End If

                            One_FQ_LBTXT = One_FQ_LBTXT & "0000"
                            ' Each block offset is written before the running total grows by that
                            ' block's byte count. For example, at offset 0 with 200 hex characters
                            ' of frame data, 0 is stored and the next offset becomes 100. The
                            ' three stored offsets are for the frame data, SWF_Path and the area
                            ' data, in that order.
                            One_FQ_LBTXT = One_FQ_LBTXT & Adders_4B(DZ_DATA_Long, 8)
                            DZ_DATA_Long = DZ_DATA_Long + (FQ_Path.Length \ 2)
                            FQPINGXS = SWF_PingShu
                            If FQPINGXS < 16 Then
                                One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQPINGXS)
                            Else
                                One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQPINGXS)
                            End If

                            FQPINGXS = FQ_Image_Cou + 1
                            If FQPINGXS < 16 Then
                                One_FQ_LBTXT = One_FQ_LBTXT & "0" & Hex(FQPINGXS)
                            Else
                                One_FQ_LBTXT = One_FQ_LBTXT & Hex(FQPINGXS)
                            End If

                            ' One byte from Look_No_Null, followed by three zero bytes.
                            If Look_No_Null Then ''''''视窗区域没有透出
                                One_FQ_LBTXT = One_FQ_LBTXT & "01"
                            Else
                                One_FQ_LBTXT = One_FQ_LBTXT & "00"
                            End If

                            One_FQ_LBTXT = One_FQ_LBTXT & "000000"
                            One_FQ_LBTXT = One_FQ_LBTXT & Adders_4B(DZ_DATA_Long, 8)
                            DZ_DATA_Long = DZ_DATA_Long + (SWF_Path.Length \ 2)
                            One_FQ_LBTXT = One_FQ_LBTXT & Adders_4B(DZ_DATA_Long, 8)
                            DZ_DATA_Long = DZ_DATA_Long + (FQ_TWDATA.Length \ 2)

                        Else
                            ' These 30 zero bytes match the 60 hex characters a filled record adds
                            ' after its first 10 bytes, with Adders_4B giving 4 and 8 digits. This
                            ' keeps every area record 40 bytes long.
                            For JMN As Short = 1 To 30
                                One_FQ_LBTXT = One_FQ_LBTXT & "00"
                            Next
                        End If
                    Next
                    ' The area records are padded with zero pairs to a multiple of 320 hex
                    ' characters. For example, three 80-character records total 240, so 80
                    ' characters are added.
                    If One_FQ_LBTXT.Length Mod 320 <> 0 Then
                        FQPINGXS = 320 - (One_FQ_LBTXT.Length Mod 320)
                        For JMM = 1 To FQPINGXS Step 2
                            One_FQ_LBTXT = One_FQ_LBTXT & "00"
                        Next
                    End If

                    ' A screen is kept only if it produced image data. If keeping it would take
                    ' the combined image hex past 8200000 characters, Exit For leaves the loop
                    ' over controls, so this screen and all later ones are left out.
                    If Pic_LBTXT <> "" Then
                        SendledData_Long = Seng_TWDATA.Length + Pic_LBTXT.Length
                        If SendledData_Long > 8200000 Then
                            Exit For
                        End If
                        SEndImage_Cou = SEndImage_Cou + 1
                        Seng_LBDATA = Seng_LBDATA & One_FQ_LBTXT
                        Seng_TWDATA = Seng_TWDATA & Pic_LBTXT
                    End If
                End If
            End If
        Next

        ' Number of screens kept as one byte, so 12 becomes "0C".
        If SEndImage_Cou < 16 Then
            One_FQ_LBTXT = "0" & Hex(SEndImage_Cou)
        Else
            One_FQ_LBTXT = Hex(SEndImage_Cou)
        End If

        ' A fixed hex prefix and the screen count go in front of all the screen headers.
        Seng_LBDATA = "7777772C6C6F656F646F2C636F6D" & (One_FQ_LBTXT) & Seng_LBDATA

        DZ_DATA_Long = Seng_LBDATA.Length
        Pic_LBTXT = ""
        ' Both strings are padded with zero pairs to a multiple of 512 hex characters. For
        ' example, a length of 1000 gets 24 characters added, while 1024 stays as it is.
        If DZ_DATA_Long Mod 512 <> 0 Then
            FQPINGXS = 512 - (DZ_DATA_Long Mod 512)
            For FQ_X = 1 To FQPINGXS Step 2
                Pic_LBTXT = Pic_LBTXT & "00"
            Next
        End If
        Seng_LBDATA = Seng_LBDATA & Pic_LBTXT

        DZ_DATA_Long = Seng_TWDATA.Length
        Pic_LBTXT = ""
        If DZ_DATA_Long Mod 512 <> 0 Then
            FQPINGXS = 512 - (DZ_DATA_Long Mod 512)
            For FQ_X = 1 To FQPINGXS Step 2
                Pic_LBTXT = Pic_LBTXT & "00"
            Next
        End If
        Seng_TWDATA = Seng_TWDATA & Pic_LBTXT

        ' Even if some screens passed PD_JMSend_ture, the result is False when none of them was
        ' appended.
        If SEndImage_Cou = 0 Then Send_JMDATA_All = False
    End Function

    ''' <summary>
    ''' Opens USBForm1 modelessly and disables this window. The other forms shown in the same way
    ''' (ADD485, AboutBox1, EditForm) enable MainForm again in their FormClosed handlers.
    ''' </summary>
    Private Sub USBLEDTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USBLEDTool.Click, UPSend1.Click
        VB6.ShowForm(USBForm1, 0, Me)
        USBForm1.Show()
        Me.Enabled = False '''窗口失效
    End Sub

    Private Sub TBINTxT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBINTxT1.Click
        VB6.ShowForm(JBForm1, 0, Me)
        JBForm1.Show()
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Looks for another process with the same name whose main module path equals this assembly's
    ''' location, after "/" is replaced by "\". The current process is skipped by its Id.
    ''' </summary>
    Public Function IsInstanceRunning() As Boolean
        Dim Current_Proc As Process = Process.GetCurrentProcess()
        Dim Same_Procs() As Process = Process.GetProcessesByName(Current_Proc.ProcessName)
        Dim One_Proc As Process
        For Each One_Proc In Same_Procs
            If Not One_Proc.Id = Current_Proc.Id Then
                If System.Reflection.Assembly.GetExecutingAssembly().Location.Replace("/", "\") = One_Proc.MainModule.FileName Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Sub NewFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewFile1.Click
        ' After confirmation, all screen panels are removed, the program is marked as changed, and
        ' the remembered save path is cleared. The next Save then finds no path and opens the
        ' dialog.
        If MessageBox.Show(GetINI("Botext", "TIPSTEXT5", LanguageFile), GetINI("Botext", "TIPS1", LanguageFile), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
            FPanel1.Controls.Clear()
            JM_Chang_Ture = True
            WriteINI("System", "JMGFile_path", "", SySpath)
        End If
    End Sub

    ''' <summary>
    ''' Only one .MLED file can be picked. Its path goes into NEW_DataFile, and Win_ini(False)
    ''' rebuilds the panels after they are cleared.
    ''' </summary>
    Private Sub OpenFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFile1.Click
        Dim openFileDialog1 As New OpenFileDialog
        With openFileDialog1
            .Filter = "LED files(*.MLED)|*.MLED"
            .FilterIndex = 1
            .Title = GetINI("Botext", "TIPSTEXT6", LanguageFile)
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowReadOnly = True
        End With
        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim files() As String
            files = openFileDialog1.FileNames()
            Dim FilePath As String = ""
            FilePath = files(0)
            NEW_DataFile = FilePath
            FPanel1.Controls.Clear()
            Win_ini(False)
        End If
    End Sub

    ''' <summary>
    ''' Saves straight to the remembered path only when it is set and the file still exists;
    ''' otherwise a dialog asks for a path. In both cases SAVE_JMDATA runs before Ri1 is written to
    ''' the file.
    ''' </summary>
    Private Sub SaveFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFile1.Click
        Dim SaveFilePath As String = ""
        SaveFilePath = GetINI("System", "JMGFile_path", SySpath)
        If SaveFilePath <> "" Then
            If System.IO.File.Exists(SaveFilePath) Then
                SAVE_JMDATA()
                Ri1.SaveFile(SaveFilePath)
                Return
            End If
        End If

        Dim SaveFileDialog1 As New SaveFileDialog
        With SaveFileDialog1
            .Filter = "LED files(*.MLED)|*.MLED"
            .FilterIndex = 1
            .Title = GetINI("Botext", "TIPSTEXT8", LanguageFile)
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim files() As String
            files = SaveFileDialog1.FileNames()
            Dim FilePath As String = ""
            FilePath = files(0)
            WriteINI("System", "JMGFile_path", FilePath, SySpath)
            SAVE_JMDATA()
            Ri1.SaveFile(FilePath)
        End If

    End Sub

    ''' <summary>
    ''' Save As always asks for a path and makes the chosen one the remembered path for later saves.
    ''' </summary>
    Private Sub AsSaveFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles asSaveFile1.Click
        Dim SaveFileDialog1 As New SaveFileDialog
        With SaveFileDialog1
            .Filter = "LED files(*.MLED)|*.MLED"
            .FilterIndex = 1
            .Title = GetINI("Botext", "TIPSTEXT7", LanguageFile)
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim files() As String
            files = SaveFileDialog1.FileNames()
            Dim FilePath As String = ""
            FilePath = files(0)
            WriteINI("System", "JMGFile_path", FilePath, SySpath)
            SAVE_JMDATA()
            Ri1.SaveFile(FilePath)
        End If
    End Sub

    ''' <summary>
    ''' The about box is modeless, and this window stays disabled until AboutBox1_FormClosed enables
    ''' it.
    ''' </summary>
    Private Sub AboutTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutTool.Click
        VB6.ShowForm(AboutBox1, 0, Me)
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches to "JYMS" mode. It hides the P485 list, moves both panels into its place, narrows
    ''' the window and flips the related menu items. Win_ini(False) and Type1_Text run last, so the
    ''' caption loses the screen number.
    ''' </summary>
    Public Function JY_mode_ini() As Short '检验模式
        Softwold_Type = "JYMS"
        P485.Visible = False
        Panel1.Left = P485.Left
        FPanel1.Left = P485.Left
        Me.Width = FPanel1.Width + 10
        TBEZ1.Checked = True
        TBFZ1.Checked = False
        TBINTxT1.Enabled = True
        TBPCL1.Enabled = True
        JiaoShiLED2.Enabled = False
        SendledTool2.Enabled = False
        JiaoshiLED.Enabled = False
        SendLEDTool.Enabled = False
        FindLEDTool.Enabled = False
        Win_ini(False)
        Type1_Text()
    End Function

    ''' <summary>
    ''' Acts only while P485 is visible, that is, from the other mode, and saves the current
    ''' screen's edits before switching.
    ''' </summary>
    Private Sub TBEZ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBEZ1.Click
        If P485.Visible Then
            JM_Save()
            JY_mode_ini()
        End If

    End Sub

    ''' <summary>
    ''' Switches to "FZMS" mode: shows the list, moves the panels to its right and widens the
    ''' window. On the first entry, the tree is filled from the whole LEDDATA table, the sorter is
    ''' set and the first node is selected. Later entries go through the branch below.
    ''' </summary>
    Private Sub TBFZ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBFZ1.Click
        If P485.Visible = False Then
            JM_Save()
            Softwold_Type = "FZMS"
            P485.Visible = True '使可见
            FPanel1.Left = P485.Left + P485.Width
            Panel1.Left = P485.Left + P485.Width
            Me.Width = FPanel1.Width + P485.Width + 10
            TBFZ1.Checked = True
            TBEZ1.Checked = False
            JiaoShiLED2.Enabled = True
            JiaoshiLED.Enabled = True
            TBINTxT1.Enabled = False
            SendLEDTool.Enabled = True
            FindLEDTool.Enabled = True
            SendledTool2.Enabled = True
            TBPCL1.Enabled = False

            If init_One = False Then
                init_One = True
                FillListBox("Select * from LEDDATA", True)
                TrV1.TreeViewNodeSorter = New NodeSorter
                TrV1.SelectedNode = TrV1.Nodes.Item(0)

                If (TrV1.Nodes.Count = 1) Then
                    Del1.Enabled = False
                    RS485Del.Enabled = False
                End If
            Else
                ' If the current screen is the first node, it is reloaded directly here.
                ' Otherwise, selecting the first node lets TrV1_AfterSelect load it. Apostrophes
                ' stored as "#[" are turned back before Win_ini.
                If Val(NEW_ID_char) = Val(TrV1.Nodes.Item(0).Text) Then
                    FillListBox("Select * from LEDDATA where LEDID='" & NEW_ID_char & "'", False)
                    Ri1.Text = Replace(Ri1.Text, "#[", "'")
                    Win_ini(True)
                Else
                    TrV1.SelectedNode = TrV1.Nodes.Item(0)
                End If
            End If
            Type1_Text()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until Form_ini_ture is set. First, changed data of the current screen (ID below
    ''' 1000) is saved, with apostrophes escaped to "#[" for MDB_Chang. Then the new ID comes from
    ''' the node text, so "12.LED" becomes ID_Str(12), and that row is loaded and shown.
    ''' </summary>
    Private Sub TrV1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TrV1.AfterSelect
        If Form_ini_ture Then '初始化过后才可以进行窗体里控件的操作
            If NEW_ID_char <> "" And Val(NEW_ID_char) < 1000 Then
                If JM_Chang_Ture = True Then
                    SAVE_JMDATA()
                    Ri1.Text = Replace(Ri1.Text, "'", "#[")
                    MDB_Chang(NEW_ID_char)
                    JM_Chang_Ture = False
                End If
            End If
            NEW_ID_char = ID_Str(Val(Replace(TrV1.SelectedNode.Text, ".LED", "")))
            Type1_Text()
            FillListBox("Select * from LEDDATA where LEDID='" & NEW_ID_char & "'", False)
            Ri1.Text = Replace(Ri1.Text, "#[", "'")
            Win_ini(True)
        End If
    End Sub

    ''' <summary>
    ''' Delete is disabled while only one screen is left.
    ''' </summary>
    Private Sub TrV1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrV1.MouseUp
        If (TrV1.Nodes.Count = 1) Then
            Del1.Enabled = False
            RS485Del.Enabled = False
        Else

            Del1.Enabled = True
            RS485Del.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The new screen number is the last node's number plus one; for example, "7.LED" leads to
    ''' "8.LED". Nothing is added once the last node reaches 999. MDB_AddNew runs after the
    ''' selection changes, so it uses the NEW_ID_char that TrV1_AfterSelect set.
    ''' </summary>
    Private Sub Add1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RS485Add.Click, Add1.Click
        Dim CodLocation As Short
        Dim NewNode As String
        CodLocation = Val(TrV1.Nodes(TrV1.Nodes.Count - 1).Text)
        If CodLocation < 999 Then
            If MessageBox.Show(GetINI("Botext", "TIPSTEXT10", LanguageFile) & "[" & CodLocation + 1 & ".LED] ?", "Add", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                NewNode = CodLocation + 1 & ".LED"
                TrV1.Nodes.Add(NewNode)
                CodLocation = TrV1.Nodes.Count - 1
                TrV1.Nodes(CodLocation).EnsureVisible()
                TrV1.Nodes(CodLocation).SelectedImageIndex = 0
                TrV1.SelectedNode = TrV1.Nodes.Item(CodLocation)
                TrV1.Nodes(CodLocation).ToolTipText = "LED"
                MDB_AddNew(NEW_ID_char)
            End If
        End If
    End Sub

    ''' <summary>
    ''' ADD485 opens modelessly, and this window stays disabled until ADD485 closes.
    ''' </summary>
    Private Sub RS485AddAll1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RS485AddAll.Click, RS485AddAll1.Click
        VB6.ShowForm(ADD485, 0, Me)
        Me.Enabled = False
    End Sub

    Private Sub Del1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RS485Del.Click, Del1.Click
        ' Any error jumps to Err_del, which ends the handler.
        On Error GoTo Err_del

        If MessageBox.Show(GetINI("Botext", "TIPSTEXT11", LanguageFile) & " [" & Val(NEW_ID_char) & ".LED] ?", "Del", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            ' With several screens, the selected screen's row and node are removed. With only one,
            ' its row is deleted and the tree is rebuilt as "1.LED" with a new row. In both cases
            ' the first node is selected afterwards.
            If TrV1.Nodes.Count > 1 Then
                Dim Select_LED_ID As String = ID_Str(Val(Replace(TrV1.SelectedNode.Text, ".LED", "")))
                MDB_Delete(Select_LED_ID)
                TrV1.Nodes.Remove(TrV1.SelectedNode)
            Else
                MDB_Delete(NEW_ID_char)
                TrV1.Nodes.Clear()
                TrV1.Nodes.Add("1.LED")
                TrV1.Nodes(0).EnsureVisible()
                TrV1.Nodes(0).SelectedImageIndex = 0
                TrV1.Nodes(0).ToolTipText = "LED"
                TrV1.SelectedNode = TrV1.Nodes.Item(0)
                MDB_AddNew(NEW_ID_char)
            End If
            TrV1.SelectedNode = TrV1.Nodes.Item(0)
        End If
Err_del:

    End Sub

    Private Sub QingKOng1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QingKOng1.Click
        If MessageBox.Show(GetINI("Botext", "TIPSTEXT12", LanguageFile), "Clear", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            ' After confirmation, MDB_Delete is called with an empty ID. The tree is then rebuilt
            ' as the single screen "1.LED", which gets a new row.
            MDB_Delete("")
            TrV1.Nodes.Clear()
            TrV1.Nodes.Add("1.LED")
            TrV1.Nodes(0).EnsureVisible()
            TrV1.Nodes(0).SelectedImageIndex = 0
            TrV1.Nodes(0).ToolTipText = "LED"
            TrV1.SelectedNode = TrV1.Nodes.Item(0)

            MDB_AddNew(NEW_ID_char)
        End If
    End Sub

    ''' <summary>
    ''' Sets the model caption from Media_Type. Outside JYMS mode the screen number is added, for
    ''' example "U2480RGB [5.LED]".
    ''' </summary>
    Public Function Type1_Text() As Short
        If Media_Type = "U16" Then
            Type1.Text = "U1664RG"
        Else
            Type1.Text = "U2480RGB"
        End If
        If Softwold_Type <> "JYMS" Then Type1.Text = Type1.Text & " [" & Val(NEW_ID_char) & ".LED]"
    End Function

    ''' <summary>
    ''' Every mouse press on TSCOM calls Find_NEW_COM.
    ''' </summary>
    Private Sub TSCOM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TSCOM.MouseDown
        Find_NEW_COM("")
    End Sub

End Class
