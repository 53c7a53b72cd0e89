Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        '
        'GroupBoxAdditionalParameters
        '
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.TextBoxReplaceEmptyvaluesWithtext)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.LabelEndOfData)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.TextBoxEndOfData)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.CheckBoxLookNextLine)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.LabelGetNDataPoints)
        Me.GroupBoxAdditionalParameters.Controls.Add(Me.TextBoxGetNDataPoints)
        Me.GroupBoxAdditionalParameters.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxAdditionalParameters.Location = New System.Drawing.Point(6, 332)
        Me.GroupBoxAdditionalParameters.Name = "GroupBoxAdditionalParameters"
        Me.GroupBoxAdditionalParameters.Size = New System.Drawing.Size(578, 242)
        Me.GroupBoxAdditionalParameters.TabIndex = 35
        Me.GroupBoxAdditionalParameters.TabStop = False
        Me.GroupBoxAdditionalParameters.Text = "AdditionalParameters"
        '
        'CheckBoxRemoveLeadingAndTrailingSpaces
        '
        Me.CheckBoxRemoveLeadingAndTrailingSpaces.AutoSize = True
        Me.CheckBoxRemoveLeadingAndTrailingSpaces.Location = New System.Drawing.Point(11, 215)
        Me.CheckBoxRemoveLeadingAndTrailingSpaces.Name = "CheckBoxRemoveLeadingAndTrailingSpaces"
        Me.CheckBoxRemoveLeadingAndTrailingSpaces.Size = New System.Drawing.Size(193, 17)
        Me.CheckBoxRemoveLeadingAndTrailingSpaces.TabIndex = 59
        Me.CheckBoxRemoveLeadingAndTrailingSpaces.Text = "RemoveLeadingAndTrailingSpaces"
        Me.CheckBoxRemoveLeadingAndTrailingSpaces.UseVisualStyleBackColor = True
        '
        'LabelSkipWords
        '
        Me.LabelSkipWords.AutoSize = True
        Me.LabelSkipWords.Location = New System.Drawing.Point(9, 103)
        Me.LabelSkipWords.Name = "LabelSkipWords"
        Me.LabelSkipWords.Size = New System.Drawing.Size(59, 13)
        Me.LabelSkipWords.TabIndex = 58
        Me.LabelSkipWords.Text = "SkipWords"
        '
        'TextBoxSkipWords
        '
        Me.TextBoxSkipWords.Location = New System.Drawing.Point(8, 119)
        Me.TextBoxSkipWords.Name = "TextBoxSkipWords"
        Me.TextBoxSkipWords.Size = New System.Drawing.Size(94, 20)
        Me.TextBoxSkipWords.TabIndex = 57
        '
        'CheckBoxEndOfDataMatchCase
        '
        Me.CheckBoxEndOfDataMatchCase.AutoSize = True
        Me.CheckBoxEndOfDataMatchCase.Location = New System.Drawing.Point(348, 156)
        Me.CheckBoxEndOfDataMatchCase.Name = "CheckBoxEndOfDataMatchCase"
        Me.CheckBoxEndOfDataMatchCase.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxEndOfDataMatchCase.TabIndex = 56
        Me.CheckBoxEndOfDataMatchCase.Text = "MatchCase"
        Me.CheckBoxEndOfDataMatchCase.UseVisualStyleBackColor = True
        '
        'CheckBoxEndOfDataBlankLine
        '
        Me.CheckBoxEndOfDataBlankLine.AutoSize = True
        Me.CheckBoxEndOfDataBlankLine.Location = New System.Drawing.Point(348, 131)
        Me.CheckBoxEndOfDataBlankLine.Name = "CheckBoxEndOfDataBlankLine"
        Me.CheckBoxEndOfDataBlankLine.Size = New System.Drawing.Size(126, 17)
        Me.CheckBoxEndOfDataBlankLine.TabIndex = 55
        Me.CheckBoxEndOfDataBlankLine.Text = "EndOfDataBlankLine"
        Me.CheckBoxEndOfDataBlankLine.UseVisualStyleBackColor = True
        '
        'CheckBoxMergeTablesInOne
        '
        Me.CheckBoxMergeTablesInOne.AutoSize = True
        Me.CheckBoxMergeTablesInOne.Location = New System.Drawing.Point(11, 192)
        Me.CheckBoxMergeTablesInOne.Name = "CheckBoxMergeTablesInOne"
        Me.CheckBoxMergeTablesInOne.Size = New System.Drawing.Size(117, 17)
        Me.CheckBoxMergeTablesInOne.TabIndex = 54
        Me.CheckBoxMergeTablesInOne.Text = "MergeTablesInOne"
        Me.CheckBoxMergeTablesInOne.UseVisualStyleBackColor = True
        '
        'CheckBoxMatchWhole
        '
        Me.CheckBoxMatchWhole.AutoSize = True
        Me.CheckBoxMatchWhole.Location = New System.Drawing.Point(484, 156)
        Me.CheckBoxMatchWhole.Name = "CheckBoxMatchWhole"
        Me.CheckBoxMatchWhole.Size = New System.Drawing.Size(87, 17)
        Me.CheckBoxMatchWhole.TabIndex = 52
        Me.CheckBoxMatchWhole.Text = "MatchWhole"
        Me.CheckBoxMatchWhole.UseVisualStyleBackColor = True
        '
        'LabelNotes
        '
        Me.LabelNotes.AutoSize = True
        Me.LabelNotes.Location = New System.Drawing.Point(258, 10)
        Me.LabelNotes.Name = "LabelNotes"
        Me.LabelNotes.Size = New System.Drawing.Size(35, 13)
        Me.LabelNotes.TabIndex = 51
        Me.LabelNotes.Text = "Notes"
        '
        'TextBoxNotes
        '
        Me.TextBoxNotes.Location = New System.Drawing.Point(295, 10)
        Me.TextBoxNotes.Multiline = True
        Me.TextBoxNotes.Name = "TextBoxNotes"
        Me.TextBoxNotes.Size = New System.Drawing.Size(277, 106)
        Me.TextBoxNotes.TabIndex = 50
        '
        'CheckBoxEndOfDataRegex
        '
        Me.CheckBoxEndOfDataRegex.AutoSize = True
        Me.CheckBoxEndOfDataRegex.Location = New System.Drawing.Point(484, 131)
        Me.CheckBoxEndOfDataRegex.Name = "CheckBoxEndOfDataRegex"
        Me.CheckBoxEndOfDataRegex.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxEndOfDataRegex.TabIndex = 33
        Me.CheckBoxEndOfDataRegex.Text = "RegularExp"
        Me.CheckBoxEndOfDataRegex.UseVisualStyleBackColor = True
        '
        'LabelGetNLines
        '
        Me.LabelGetNLines.AutoSize = True
        Me.LabelGetNLines.Location = New System.Drawing.Point(146, 19)
        Me.LabelGetNLines.Name = "LabelGetNLines"
        Me.LabelGetNLines.Size = New System.Drawing.Size(57, 13)
        Me.LabelGetNLines.TabIndex = 32
        Me.LabelGetNLines.Text = "GetNLines"
        '
        'TextBoxGetNLines
        '
        Me.TextBoxGetNLines.Location = New System.Drawing.Point(149, 35)
        Me.TextBoxGetNLines.Name = "TextBoxGetNLines"
        Me.TextBoxGetNLines.Size = New System.Drawing.Size(94, 20)
        Me.TextBoxGetNLines.TabIndex = 31
        '
        'LabelRelativeLines
        '
        Me.LabelRelativeLines.AutoSize = True
        Me.LabelRelativeLines.Location = New System.Drawing.Point(9, 19)
        Me.LabelRelativeLines.Name = "LabelRelativeLines"
        Me.LabelRelativeLines.Size = New System.Drawing.Size(125, 13)
        Me.LabelRelativeLines.TabIndex = 30
        Me.LabelRelativeLines.Text = "LinesRelativeToTextFlag"
        '
        'TextBoxRelativeLines
        '
        Me.TextBoxRelativeLines.Location = New System.Drawing.Point(9, 36)
        Me.TextBoxRelativeLines.Name = "TextBoxRelativeLines"
        Me.TextBoxRelativeLines.Size = New System.Drawing.Size(124, 20)
        Me.TextBoxRelativeLines.TabIndex = 29
        '
        'LabelReplaceEmptyvaluesWithtext
        '
        Me.LabelReplaceEmptyvaluesWithtext.AutoSize = True
        Me.LabelReplaceEmptyvaluesWithtext.Location = New System.Drawing.Point(6, 149)
        Me.LabelReplaceEmptyvaluesWithtext.Name = "LabelReplaceEmptyvaluesWithtext"
        Me.LabelReplaceEmptyvaluesWithtext.Size = New System.Drawing.Size(151, 13)
        Me.LabelReplaceEmptyvaluesWithtext.TabIndex = 28
        Me.LabelReplaceEmptyvaluesWithtext.Text = "ReplaceEmptyValuesWithText"
        '
        'TextBoxReplaceEmptyvaluesWithtext
        '
        Me.TextBoxReplaceEmptyvaluesWithtext.Location = New System.Drawing.Point(9, 166)
        Me.TextBoxReplaceEmptyvaluesWithtext.Name = "TextBoxReplaceEmptyvaluesWithtext"
        Me.TextBoxReplaceEmptyvaluesWithtext.Size = New System.Drawing.Size(237, 20)
        Me.TextBoxReplaceEmptyvaluesWithtext.TabIndex = 27
        '
        'LabelEndOfData
        '
        Me.LabelEndOfData.AutoSize = True
        Me.LabelEndOfData.Location = New System.Drawing.Point(286, 159)
        Me.LabelEndOfData.Name = "LabelEndOfData"
        Me.LabelEndOfData.Size = New System.Drawing.Size(60, 13)
        Me.LabelEndOfData.TabIndex = 26
        Me.LabelEndOfData.Text = "EndOfData"
        '
        'TextBoxEndOfData
        '
        Me.TextBoxEndOfData.Location = New System.Drawing.Point(283, 177)
        Me.TextBoxEndOfData.Multiline = True
        Me.TextBoxEndOfData.Name = "TextBoxEndOfData"
        Me.TextBoxEndOfData.Size = New System.Drawing.Size(288, 57)
        Me.TextBoxEndOfData.TabIndex = 25
        '
        'CheckBoxLookNextLine
        '
        Me.CheckBoxLookNextLine.AutoSize = True
        Me.CheckBoxLookNextLine.Location = New System.Drawing.Point(152, 82)
        Me.CheckBoxLookNextLine.Name = "CheckBoxLookNextLine"
        Me.CheckBoxLookNextLine.Size = New System.Drawing.Size(92, 17)
        Me.CheckBoxLookNextLine.TabIndex = 24
        Me.CheckBoxLookNextLine.Text = "LookNextLine"
        Me.CheckBoxLookNextLine.UseVisualStyleBackColor = True
        '
        'LabelGetNDataPoints
        '
        Me.LabelGetNDataPoints.AutoSize = True
        Me.LabelGetNDataPoints.Location = New System.Drawing.Point(9, 62)
        Me.LabelGetNDataPoints.Name = "LabelGetNDataPoints"
        Me.LabelGetNDataPoints.Size = New System.Drawing.Size(84, 13)
        Me.LabelGetNDataPoints.TabIndex = 22
        Me.LabelGetNDataPoints.Text = "GetNDataPoints"
        '
        'TextBoxGetNDataPoints
        '
        Me.TextBoxGetNDataPoints.Location = New System.Drawing.Point(8, 80)
        Me.TextBoxGetNDataPoints.Name = "TextBoxGetNDataPoints"
        Me.TextBoxGetNDataPoints.Size = New System.Drawing.Size(121, 20)
        Me.TextBoxGetNDataPoints.TabIndex = 15
        '
        'ComboBoxProfile
        '
        Me.ComboBoxProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ComboBoxProfile.FormattingEnabled = True
        Me.ComboBoxProfile.Location = New System.Drawing.Point(289, 69)
        Me.ComboBoxProfile.Name = "ComboBoxProfile"
        Me.ComboBoxProfile.Size = New System.Drawing.Size(111, 21)
        Me.ComboBoxProfile.TabIndex = 11
        '
        'LabelProfileScroll
        '
        Me.LabelProfileScroll.AutoSize = True
        Me.LabelProfileScroll.Location = New System.Drawing.Point(292, 55)
        Me.LabelProfileScroll.Name = "LabelProfileScroll"
        Me.LabelProfileScroll.Size = New System.Drawing.Size(36, 13)
        Me.LabelProfileScroll.TabIndex = 10
        Me.LabelProfileScroll.Text = "Profile"
        '
        'GroupBoxDelimiters
        '
        Me.GroupBoxDelimiters.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxDelimiters.Controls.Add(Me.CheckBoxWordDelimiterRegex)
        Me.GroupBoxDelimiters.Controls.Add(Me.LabelWordDelimiter)
        Me.GroupBoxDelimiters.Controls.Add(Me.CheckBoxWordDelimiterMatchCase)
        Me.GroupBoxDelimiters.Controls.Add(Me.TextBoxWordDelimiter)
        Me.GroupBoxDelimiters.Controls.Add(Me.CheckBoxSpaceDelimited)
        Me.GroupBoxDelimiters.Controls.Add(Me.ButtonWordDelimiter)
        Me.GroupBoxDelimiters.Controls.Add(Me.CheckBoxSemicolonDelimited)
        Me.GroupBoxDelimiters.Controls.Add(Me.CheckBoxCommaDelimited)
        Me.GroupBoxDelimiters.Controls.Add(Me.CheckBoxTabDelimited)
        Me.GroupBoxDelimiters.Controls.Add(Me.CheckBoxKeepConsecutiveDelimiters)
        Me.GroupBoxDelimiters.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDelimiters.Location = New System.Drawing.Point(590, 140)
        Me.GroupBoxDelimiters.Name = "GroupBoxDelimiters"
        Me.GroupBoxDelimiters.Size = New System.Drawing.Size(284, 186)
        Me.GroupBoxDelimiters.TabIndex = 34
        Me.GroupBoxDelimiters.TabStop = False
        Me.GroupBoxDelimiters.Text = "Delimiters"
        '
        'CheckBoxWordDelimiterRegex
        '
        Me.CheckBoxWordDelimiterRegex.AutoSize = True
        Me.CheckBoxWordDelimiterRegex.Location = New System.Drawing.Point(96, 97)
        Me.CheckBoxWordDelimiterRegex.Name = "CheckBoxWordDelimiterRegex"
        Me.CheckBoxWordDelimiterRegex.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxWordDelimiterRegex.TabIndex = 35
        Me.CheckBoxWordDelimiterRegex.Text = "RegularExp"
        Me.CheckBoxWordDelimiterRegex.UseVisualStyleBackColor = True
        '
        'LabelWordDelimiter
        '
        Me.LabelWordDelimiter.AutoSize = True
        Me.LabelWordDelimiter.Location = New System.Drawing.Point(7, 97)
        Me.LabelWordDelimiter.Name = "LabelWordDelimiter"
        Me.LabelWordDelimiter.Size = New System.Drawing.Size(81, 13)
        Me.LabelWordDelimiter.TabIndex = 32
        Me.LabelWordDelimiter.Text = "Other Delimiters"
        '
        'CheckBoxWordDelimiterMatchCase
        '
        Me.CheckBoxWordDelimiterMatchCase.AutoSize = True
        Me.CheckBoxWordDelimiterMatchCase.Location = New System.Drawing.Point(185, 97)
        Me.CheckBoxWordDelimiterMatchCase.Name = "CheckBoxWordDelimiterMatchCase"
        Me.CheckBoxWordDelimiterMatchCase.Size = New System.Drawing.Size(83, 17)
        Me.CheckBoxWordDelimiterMatchCase.TabIndex = 31
        Me.CheckBoxWordDelimiterMatchCase.Text = "Match Case"
        Me.CheckBoxWordDelimiterMatchCase.UseVisualStyleBackColor = True
        '
        'TextBoxWordDelimiter
        '
        Me.TextBoxWordDelimiter.AcceptsTab = True
        Me.TextBoxWordDelimiter.Location = New System.Drawing.Point(6, 118)
        Me.TextBoxWordDelimiter.Multiline = True
        Me.TextBoxWordDelimiter.Name = "TextBoxWordDelimiter"
        Me.TextBoxWordDelimiter.Size = New System.Drawing.Size(272, 65)
        Me.TextBoxWordDelimiter.TabIndex = 30
        '
        'CheckBoxSpaceDelimited
        '
        Me.CheckBoxSpaceDelimited.AutoSize = True
        Me.CheckBoxSpaceDelimited.Location = New System.Drawing.Point(150, 19)
        Me.CheckBoxSpaceDelimited.Name = "CheckBoxSpaceDelimited"
        Me.CheckBoxSpaceDelimited.Size = New System.Drawing.Size(100, 17)
        Me.CheckBoxSpaceDelimited.TabIndex = 28
        Me.CheckBoxSpaceDelimited.Text = "SpaceDelimited"
        Me.CheckBoxSpaceDelimited.UseVisualStyleBackColor = True
        '
        'ButtonWordDelimiter
        '
        Me.ButtonWordDelimiter.Location = New System.Drawing.Point(178, 65)
        Me.ButtonWordDelimiter.Name = "ButtonWordDelimiter"
        Me.ButtonWordDelimiter.Size = New System.Drawing.Size(90, 23)
        Me.ButtonWordDelimiter.TabIndex = 29
        Me.ButtonWordDelimiter.Text = "Extended ASCII"
        Me.ButtonWordDelimiter.UseVisualStyleBackColor = True
        '
        'CheckBoxSemicolonDelimited
        '
        Me.CheckBoxSemicolonDelimited.AutoSize = True
        Me.CheckBoxSemicolonDelimited.Location = New System.Drawing.Point(150, 42)
        Me.CheckBoxSemicolonDelimited.Name = "CheckBoxSemicolonDelimited"
        Me.CheckBoxSemicolonDelimited.Size = New System.Drawing.Size(118, 17)
        Me.CheckBoxSemicolonDelimited.TabIndex = 27
        Me.CheckBoxSemicolonDelimited.Text = "SemicolonDelimited"
        Me.CheckBoxSemicolonDelimited.UseVisualStyleBackColor = True
        '
        'CheckBoxCommaDelimited
        '
        Me.CheckBoxCommaDelimited.AutoSize = True
        Me.CheckBoxCommaDelimited.Location = New System.Drawing.Point(5, 43)
        Me.CheckBoxCommaDelimited.Name = "CheckBoxCommaDelimited"
        Me.CheckBoxCommaDelimited.Size = New System.Drawing.Size(104, 17)
        Me.CheckBoxCommaDelimited.TabIndex = 26
        Me.CheckBoxCommaDelimited.Text = "CommaDelimited"
        Me.CheckBoxCommaDelimited.UseVisualStyleBackColor = True
        '
        'CheckBoxTabDelimited
        '
        Me.CheckBoxTabDelimited.AutoSize = True
        Me.CheckBoxTabDelimited.Location = New System.Drawing.Point(5, 19)
        Me.CheckBoxTabDelimited.Name = "CheckBoxTabDelimited"
        Me.CheckBoxTabDelimited.Size = New System.Drawing.Size(88, 17)
        Me.CheckBoxTabDelimited.TabIndex = 25
        Me.CheckBoxTabDelimited.Text = "TabDelimited"
        Me.CheckBoxTabDelimited.UseVisualStyleBackColor = True
        '
        'CheckBoxKeepConsecutiveDelimiters
        '
        Me.CheckBoxKeepConsecutiveDelimiters.AutoSize = True
        Me.CheckBoxKeepConsecutiveDelimiters.Location = New System.Drawing.Point(5, 67)
        Me.CheckBoxKeepConsecutiveDelimiters.Name = "CheckBoxKeepConsecutiveDelimiters"
        Me.CheckBoxKeepConsecutiveDelimiters.Size = New System.Drawing.Size(155, 17)
        Me.CheckBoxKeepConsecutiveDelimiters.TabIndex = 24
        Me.CheckBoxKeepConsecutiveDelimiters.Text = "KeepConsecutiveDelimiters"
        Me.CheckBoxKeepConsecutiveDelimiters.UseVisualStyleBackColor = True
        '
        'ListBoxMode
        '
        Me.ListBoxMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxMode.FormattingEnabled = True
        Me.ListBoxMode.ItemHeight = 16
        Me.ListBoxMode.Items.AddRange(New Object() {"Text", "Table"})
        Me.ListBoxMode.Location = New System.Drawing.Point(796, 113)
        Me.ListBoxMode.Name = "ListBoxMode"
        Me.ListBoxMode.Size = New System.Drawing.Size(67, 20)
        Me.ListBoxMode.TabIndex = 33
        '
        'LabelMode
        '
        Me.LabelMode.AutoSize = True
        Me.LabelMode.Location = New System.Drawing.Point(793, 97)
        Me.LabelMode.Name = "LabelMode"
        Me.LabelMode.Size = New System.Drawing.Size(34, 13)
        Me.LabelMode.TabIndex = 32
        Me.LabelMode.Text = "Mode"
        '
        'GroupBoxFlags
        '
        Me.GroupBoxFlags.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.GroupBoxFlags.Controls.Add(Me.LabelEndFlagOccurrence)
        Me.GroupBoxFlags.Controls.Add(Me.LabelStartFlagOccurrence)
        Me.GroupBoxFlags.Controls.Add(Me.LabelTextFlagOccurrence)
        Me.GroupBoxFlags.Controls.Add(Me.TextBoxEndFlagOccurrence)
        Me.GroupBoxFlags.Controls.Add(Me.TextBoxStartFlagOccurrence)
        Me.GroupBoxFlags.Controls.Add(Me.TextBoxTextFlagOccurrence)
        Me.GroupBoxFlags.Controls.Add(Me.LabelEndFlag)
        Me.GroupBoxFlags.Controls.Add(Me.LabelStartFlag)
        Me.GroupBoxFlags.Controls.Add(Me.LabelTextFlag)
        Me.GroupBoxFlags.Controls.Add(Me.CheckBoxEndFlagRegex)
        Me.GroupBoxFlags.Controls.Add(Me.CheckBoxEndFlagMatchCase)
        Me.GroupBoxFlags.Controls.Add(Me.TextBoxEndFlag)
        Me.GroupBoxFlags.Controls.Add(Me.CheckBoxStartFlagRegex)
        Me.GroupBoxFlags.Controls.Add(Me.CheckBoxStartFlagMatchCase)
        Me.GroupBoxFlags.Controls.Add(Me.TextBoxStartFlag)
        Me.GroupBoxFlags.Controls.Add(Me.CheckBoxTextFlagRegex)
        Me.GroupBoxFlags.Controls.Add(Me.CheckBoxTextFlagMatchCase)
        Me.GroupBoxFlags.Controls.Add(Me.TextBoxTextFlag)
        Me.GroupBoxFlags.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxFlags.Location = New System.Drawing.Point(6, 141)
        Me.GroupBoxFlags.Name = "GroupBoxFlags"
        Me.GroupBoxFlags.Size = New System.Drawing.Size(578, 185)
        Me.GroupBoxFlags.TabIndex = 14
        Me.GroupBoxFlags.TabStop = False
        Me.GroupBoxFlags.Text = "Flags"
        '
        'LabelEndFlagOccurrence
        '
        Me.LabelEndFlagOccurrence.AutoSize = True
        Me.LabelEndFlagOccurrence.Location = New System.Drawing.Point(388, 142)
        Me.LabelEndFlagOccurrence.Name = "LabelEndFlagOccurrence"
        Me.LabelEndFlagOccurrence.Size = New System.Drawing.Size(102, 13)
        Me.LabelEndFlagOccurrence.TabIndex = 30
        Me.LabelEndFlagOccurrence.Text = "EndFlagOccurrence"
        '
        'LabelStartFlagOccurrence
        '
        Me.LabelStartFlagOccurrence.AutoSize = True
        Me.LabelStartFlagOccurrence.Location = New System.Drawing.Point(387, 85)
        Me.LabelStartFlagOccurrence.Name = "LabelStartFlagOccurrence"
        Me.LabelStartFlagOccurrence.Size = New System.Drawing.Size(105, 13)
        Me.LabelStartFlagOccurrence.TabIndex = 29
        Me.LabelStartFlagOccurrence.Text = "StartFlagOccurrence"
        '
        'LabelTextFlagOccurrence
        '
        Me.LabelTextFlagOccurrence.AutoSize = True
        Me.LabelTextFlagOccurrence.Location = New System.Drawing.Point(387, 25)
        Me.LabelTextFlagOccurrence.Name = "LabelTextFlagOccurrence"
        Me.LabelTextFlagOccurrence.Size = New System.Drawing.Size(104, 13)
        Me.LabelTextFlagOccurrence.TabIndex = 28
        Me.LabelTextFlagOccurrence.Text = "TextFlagOccurrence"
        '
        'TextBoxEndFlagOccurrence
        '
        Me.TextBoxEndFlagOccurrence.Location = New System.Drawing.Point(384, 163)
        Me.TextBoxEndFlagOccurrence.Name = "TextBoxEndFlagOccurrence"
        Me.TextBoxEndFlagOccurrence.Size = New System.Drawing.Size(109, 20)
        Me.TextBoxEndFlagOccurrence.TabIndex = 27
        '
        'TextBoxStartFlagOccurrence
        '
        Me.TextBoxStartFlagOccurrence.Location = New System.Drawing.Point(384, 103)
        Me.TextBoxStartFlagOccurrence.Name = "TextBoxStartFlagOccurrence"
        Me.TextBoxStartFlagOccurrence.Size = New System.Drawing.Size(189, 20)
        Me.TextBoxStartFlagOccurrence.TabIndex = 26
        '
        'TextBoxTextFlagOccurrence
        '
        Me.TextBoxTextFlagOccurrence.Location = New System.Drawing.Point(384, 44)
        Me.TextBoxTextFlagOccurrence.Name = "TextBoxTextFlagOccurrence"
        Me.TextBoxTextFlagOccurrence.Size = New System.Drawing.Size(188, 20)
        Me.TextBoxTextFlagOccurrence.TabIndex = 25
        '
        'LabelEndFlag
        '
        Me.LabelEndFlag.AutoSize = True
        Me.LabelEndFlag.Location = New System.Drawing.Point(5, 140)
        Me.LabelEndFlag.Name = "LabelEndFlag"
        Me.LabelEndFlag.Size = New System.Drawing.Size(46, 13)
        Me.LabelEndFlag.TabIndex = 24
        Me.LabelEndFlag.Text = "EndFlag"
        '
        'LabelStartFlag
        '
        Me.LabelStartFlag.AutoSize = True
        Me.LabelStartFlag.Location = New System.Drawing.Point(5, 87)
        Me.LabelStartFlag.Name = "LabelStartFlag"
        Me.LabelStartFlag.Size = New System.Drawing.Size(49, 13)
        Me.LabelStartFlag.TabIndex = 23
        Me.LabelStartFlag.Text = "StartFlag"
        '
        'LabelTextFlag
        '
        Me.LabelTextFlag.AutoSize = True
        Me.LabelTextFlag.Location = New System.Drawing.Point(6, 25)
        Me.LabelTextFlag.Name = "LabelTextFlag"
        Me.LabelTextFlag.Size = New System.Drawing.Size(48, 13)
        Me.LabelTextFlag.TabIndex = 22
        Me.LabelTextFlag.Text = "TextFlag"
        '
        'CheckBoxStartFlagRegex
        '
        Me.CheckBoxStartFlagRegex.AutoSize = True
        Me.CheckBoxStartFlagRegex.Location = New System.Drawing.Point(165, 85)
        Me.CheckBoxStartFlagRegex.Name = "CheckBoxStartFlagRegex"
        Me.CheckBoxStartFlagRegex.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxStartFlagRegex.TabIndex = 18
        Me.CheckBoxStartFlagRegex.Text = "RegularExp"
        Me.CheckBoxStartFlagRegex.UseVisualStyleBackColor = True
        '
        'CheckBoxStartFlagMatchCase
        '
        Me.CheckBoxStartFlagMatchCase.AutoSize = True
        Me.CheckBoxStartFlagMatchCase.Location = New System.Drawing.Point(294, 85)
        Me.CheckBoxStartFlagMatchCase.Name = "CheckBoxStartFlagMatchCase"
        Me.CheckBoxStartFlagMatchCase.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxStartFlagMatchCase.TabIndex = 17
        Me.CheckBoxStartFlagMatchCase.Text = "MatchCase"
        Me.CheckBoxStartFlagMatchCase.UseVisualStyleBackColor = True
        '
        'TextBoxStartFlag
        '
        Me.TextBoxStartFlag.Location = New System.Drawing.Point(8, 103)
        Me.TextBoxStartFlag.Name = "TextBoxStartFlag"
        Me.TextBoxStartFlag.Size = New System.Drawing.Size(366, 20)
        Me.TextBoxStartFlag.TabIndex = 16
        '
        'CheckBoxTextFlagRegex
        '
        Me.CheckBoxTextFlagRegex.AutoSize = True
        Me.CheckBoxTextFlagRegex.Location = New System.Drawing.Point(166, 23)
        Me.CheckBoxTextFlagRegex.Name = "CheckBoxTextFlagRegex"
        Me.CheckBoxTextFlagRegex.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxTextFlagRegex.TabIndex = 15
        Me.CheckBoxTextFlagRegex.Text = "RegularExp"
        Me.CheckBoxTextFlagRegex.UseVisualStyleBackColor = True
        '
        'CheckBoxTextFlagMatchCase
        '
        Me.CheckBoxTextFlagMatchCase.AutoSize = True
        Me.CheckBoxTextFlagMatchCase.Location = New System.Drawing.Point(295, 23)
        Me.CheckBoxTextFlagMatchCase.Name = "CheckBoxTextFlagMatchCase"
        Me.CheckBoxTextFlagMatchCase.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxTextFlagMatchCase.TabIndex = 14
        Me.CheckBoxTextFlagMatchCase.Text = "MatchCase"
        Me.CheckBoxTextFlagMatchCase.UseVisualStyleBackColor = True
        '
        'TextBoxTextFlag
        '
        Me.TextBoxTextFlag.Location = New System.Drawing.Point(9, 44)
        Me.TextBoxTextFlag.Name = "TextBoxTextFlag"
        Me.TextBoxTextFlag.Size = New System.Drawing.Size(366, 20)
        Me.TextBoxTextFlag.TabIndex = 13
        '
        'TabPageFileViewer
        '
        Me.TabPageFileViewer.BackColor = System.Drawing.Color.Transparent
        Me.TabPageFileViewer.Controls.Add(Me.LabelViewerLineNumber)
        Me.TabPageFileViewer.Controls.Add(Me.LabelViewerRelativeLines)
        Me.TabPageFileViewer.Controls.Add(Me.TextBoxFileSize)
        Me.TabPageFileViewer.Controls.Add(Me.TextBoxExecutionTimeViewer)
        Me.TabPageFileViewer.Controls.Add(Me.LabelFileSize)
        Me.TabPageFileViewer.Controls.Add(Me.LabelExecutionTimeViewer)
        Me.TabPageFileViewer.Controls.Add(Me.ToolStripFileViewer)
        Me.TabPageFileViewer.Controls.Add(Me.TextBoxShowRelativeLines)
        Me.TabPageFileViewer.Controls.Add(Me.RichTextBoxRelativeLineNumbers)
        Me.TabPageFileViewer.Controls.Add(Me.RichTextBoxLineNumbers)
        Me.TabPageFileViewer.Controls.Add(Me.RichTextBoxFileViewer)
        Me.TabPageFileViewer.Location = New System.Drawing.Point(4, 22)
        Me.TabPageFileViewer.Name = "TabPageFileViewer"
        Me.TabPageFileViewer.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageFileViewer.Size = New System.Drawing.Size(880, 577)
        Me.TabPageFileViewer.TabIndex = 1
        Me.TabPageFileViewer.Text = "File Viewer"
        Me.TabPageFileViewer.UseVisualStyleBackColor = True
        '
        'LabelViewerLineNumber
        '
        Me.LabelViewerLineNumber.AutoSize = True
        Me.LabelViewerLineNumber.Location = New System.Drawing.Point(6, 557)
        Me.LabelViewerLineNumber.Name = "LabelViewerLineNumber"
        Me.LabelViewerLineNumber.Size = New System.Drawing.Size(67, 13)
        Me.LabelViewerLineNumber.TabIndex = 64
        Me.LabelViewerLineNumber.Text = "Line Number"
        '
        'LabelViewerRelativeLines
        '
        Me.LabelViewerRelativeLines.AutoSize = True
        Me.LabelViewerRelativeLines.Location = New System.Drawing.Point(799, 557)
        Me.LabelViewerRelativeLines.Name = "LabelViewerRelativeLines"
        Me.LabelViewerRelativeLines.Size = New System.Drawing.Size(74, 13)
        Me.LabelViewerRelativeLines.TabIndex = 63
        Me.LabelViewerRelativeLines.Text = "Relative Lines"
        '
        'TextBoxFileSize
        '
        Me.TextBoxFileSize.Enabled = False
        Me.TextBoxFileSize.Location = New System.Drawing.Point(159, 61)
        Me.TextBoxFileSize.Name = "TextBoxFileSize"
        Me.TextBoxFileSize.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxFileSize.TabIndex = 55
        '
        'TextBoxExecutionTimeViewer
        '
        Me.TextBoxExecutionTimeViewer.Enabled = False
        Me.TextBoxExecutionTimeViewer.Location = New System.Drawing.Point(695, 61)
        Me.TextBoxExecutionTimeViewer.Name = "TextBoxExecutionTimeViewer"
        Me.TextBoxExecutionTimeViewer.ReadOnly = True
        Me.TextBoxExecutionTimeViewer.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxExecutionTimeViewer.TabIndex = 55
        '
        'LabelFileSize
        '
        Me.LabelFileSize.AutoSize = True
        Me.LabelFileSize.Location = New System.Drawing.Point(84, 64)
        Me.LabelFileSize.Name = "LabelFileSize"
        Me.LabelFileSize.Size = New System.Drawing.Size(69, 13)
        Me.LabelFileSize.TabIndex = 54
        Me.LabelFileSize.Text = "File Size (KB)"
        '
        'LabelExecutionTimeViewer
        '
        Me.LabelExecutionTimeViewer.AutoSize = True
        Me.LabelExecutionTimeViewer.Location = New System.Drawing.Point(587, 64)
        Me.LabelExecutionTimeViewer.Name = "LabelExecutionTimeViewer"
        Me.LabelExecutionTimeViewer.Size = New System.Drawing.Size(102, 13)
        Me.LabelExecutionTimeViewer.TabIndex = 54
        Me.LabelExecutionTimeViewer.Text = "Execution Time (ms)"
        '
        'ToolStripFileViewer
        '
        Me.ToolStripFileViewer.AllowDrop = True
        Me.ToolStripFileViewer.AutoSize = False
        Me.ToolStripFileViewer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOpenFile, Me.ToolStripSeparator10, Me.ToolStripButtonTextFlag, Me.ToolStripButtonRelativeLines, Me.ToolStripButtonStartFlag, Me.ToolStripButtonEndFlag, Me.ToolStripButtonEndOfData, Me.ToolStripButtonDelimiters, Me.ToolStripSeparator1, Me.ToolStripButtonFind, Me.ToolStripButtonGoto, Me.ToolStripSeparator2, Me.ToolStripButtonPageSetup, Me.ToolStripButtonPrint, Me.ToolStripButtonPrintPreview, Me.ToolStripSeparator3, Me.ToolStripButtonChangeFont, Me.ToolStripButtonDefaultFont, Me.ToolStripSeparator9, Me.ToolStripButtonRunProfile, Me.ToolStripSeparator15})
        Me.ToolStripFileViewer.Location = New System.Drawing.Point(3, 3)
        Me.ToolStripFileViewer.Name = "ToolStripFileViewer"
        Me.ToolStripFileViewer.Size = New System.Drawing.Size(874, 48)
        Me.ToolStripFileViewer.TabIndex = 22
        Me.ToolStripFileViewer.Text = "ToolStrip1"
        '
        'ToolStripButtonOpenFile
        '
        Me.ToolStripButtonOpenFile.AutoSize = False
        Me.ToolStripButtonOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOpenFile.Image = My.Resources.Resources.open_folderver3
        Me.ToolStripButtonOpenFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpenFile.Name = "ToolStripButtonOpenFile"
        Me.ToolStripButtonOpenFile.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOpenFile.Text = "ToolStripButton1"
        Me.ToolStripButtonOpenFile.ToolTipText = "Open File"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonTextFlag
        '
        Me.ToolStripButtonTextFlag.AutoSize = False
        Me.ToolStripButtonTextFlag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonTextFlag.Enabled = False
        Me.ToolStripButtonTextFlag.Image = My.Resources.Resources.flag_end3
        Me.ToolStripButtonTextFlag.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonTextFlag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonTextFlag.Name = "ToolStripButtonTextFlag"
        Me.ToolStripButtonTextFlag.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonTextFlag.Text = "ToolStripButton1"
        Me.ToolStripButtonTextFlag.ToolTipText = "TextFlag"
        '
        'ToolStripButtonRelativeLines
        '
        Me.ToolStripButtonRelativeLines.AutoSize = False
        Me.ToolStripButtonRelativeLines.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRelativeLines.Enabled = False
        Me.ToolStripButtonRelativeLines.Image = My.Resources.Resources.relative_lines
        Me.ToolStripButtonRelativeLines.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonRelativeLines.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRelativeLines.Name = "ToolStripButtonRelativeLines"
        Me.ToolStripButtonRelativeLines.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonRelativeLines.Text = "ToolStripButton1"
        Me.ToolStripButtonRelativeLines.ToolTipText = "RelativeLines"
        '
        'ToolStripButtonStartFlag
        '
        Me.ToolStripButtonStartFlag.AutoSize = False
        Me.ToolStripButtonStartFlag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonStartFlag.Enabled = False
        Me.ToolStripButtonStartFlag.Image = My.Resources.Resources.flag_end5
        Me.ToolStripButtonStartFlag.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonStartFlag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonStartFlag.Name = "ToolStripButtonStartFlag"
        Me.ToolStripButtonStartFlag.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonStartFlag.Text = "ToolStripButton1"
        Me.ToolStripButtonStartFlag.ToolTipText = "StartFlag"
        '
        'ToolStripButtonEndFlag
        '
        Me.ToolStripButtonEndFlag.AutoSize = False
        Me.ToolStripButtonEndFlag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEndFlag.Enabled = False
        Me.ToolStripButtonEndFlag.Image = My.Resources.Resources.flag_end1
        Me.ToolStripButtonEndFlag.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonEndFlag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEndFlag.Name = "ToolStripButtonEndFlag"
        Me.ToolStripButtonEndFlag.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonEndFlag.Text = "ToolStripButton1"
        Me.ToolStripButtonEndFlag.ToolTipText = "EndFlag"
        '
        'ToolStripButtonEndOfData
        '
        Me.ToolStripButtonEndOfData.AutoSize = False
        Me.ToolStripButtonEndOfData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEndOfData.Enabled = False
        Me.ToolStripButtonEndOfData.Image = My.Resources.Resources.flag_end2
        Me.ToolStripButtonEndOfData.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonEndOfData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEndOfData.Name = "ToolStripButtonEndOfData"
        Me.ToolStripButtonEndOfData.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonEndOfData.Text = "ToolStripButton1"
        Me.ToolStripButtonEndOfData.ToolTipText = "EndOfData"
        '
        'ToolStripButtonDelimiters
        '
        Me.ToolStripButtonDelimiters.AutoSize = False
        Me.ToolStripButtonDelimiters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDelimiters.Enabled = False
        Me.ToolStripButtonDelimiters.Image = My.Resources.Resources.delimeter_ver3
        Me.ToolStripButtonDelimiters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonDelimiters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDelimiters.Name = "ToolStripButtonDelimiters"
        Me.ToolStripButtonDelimiters.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonDelimiters.Text = "ToolStripButton1"
        Me.ToolStripButtonDelimiters.ToolTipText = "Delimiters"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonFind
        '
        Me.ToolStripButtonFind.AutoSize = False
        Me.ToolStripButtonFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFind.Enabled = False
        Me.ToolStripButtonFind.Image = My.Resources.Resources.find
        Me.ToolStripButtonFind.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFind.Name = "ToolStripButtonFind"
        Me.ToolStripButtonFind.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonFind.Text = "ToolStripButton4"
        Me.ToolStripButtonFind.ToolTipText = "Find"
        '
        'ToolStripButtonGoto
        '
        Me.ToolStripButtonGoto.AutoSize = False
        Me.ToolStripButtonGoto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonGoto.Enabled = False
        Me.ToolStripButtonGoto.Image = My.Resources.Resources.Go_to
        Me.ToolStripButtonGoto.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonGoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonGoto.Name = "ToolStripButtonGoto"
        Me.ToolStripButtonGoto.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonGoto.Text = "ToolStripButton1"
        Me.ToolStripButtonGoto.ToolTipText = "Goto..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonPageSetup
        '
        Me.ToolStripButtonPageSetup.AutoSize = False
        Me.ToolStripButtonPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPageSetup.Image = My.Resources.Resources.PageSetup
        Me.ToolStripButtonPageSetup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPageSetup.Name = "ToolStripButtonPageSetup"
        Me.ToolStripButtonPageSetup.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonPageSetup.Text = "ToolStripButton1"
        Me.ToolStripButtonPageSetup.ToolTipText = "Page Setup"
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.AutoSize = False
        Me.ToolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrint.Image = My.Resources.Resources.Print
        Me.ToolStripButtonPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonPrint.Text = "ToolStripButton1"
        Me.ToolStripButtonPrint.ToolTipText = "Print"
        '
        'ToolStripButtonPrintPreview
        '
        Me.ToolStripButtonPrintPreview.AutoSize = False
        Me.ToolStripButtonPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrintPreview.Image = My.Resources.Resources.PrintPreview
        Me.ToolStripButtonPrintPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrintPreview.Name = "ToolStripButtonPrintPreview"
        Me.ToolStripButtonPrintPreview.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonPrintPreview.Text = "ToolStripButton2"
        Me.ToolStripButtonPrintPreview.ToolTipText = "Print Preview"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonChangeFont
        '
        Me.ToolStripButtonChangeFont.AutoSize = False
        Me.ToolStripButtonChangeFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonChangeFont.Image = My.Resources.Resources.ChangeFont
        Me.ToolStripButtonChangeFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonChangeFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChangeFont.Name = "ToolStripButtonChangeFont"
        Me.ToolStripButtonChangeFont.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonChangeFont.Text = "ToolStripButton2"
        Me.ToolStripButtonChangeFont.ToolTipText = "Change Font"
        '
        'ToolStripButtonDefaultFont
        '
        Me.ToolStripButtonDefaultFont.AutoSize = False
        Me.ToolStripButtonDefaultFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDefaultFont.Image = My.Resources.Resources.DefaultFont
        Me.ToolStripButtonDefaultFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonDefaultFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDefaultFont.Name = "ToolStripButtonDefaultFont"
        Me.ToolStripButtonDefaultFont.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonDefaultFont.Text = "ToolStripButton1"
        Me.ToolStripButtonDefaultFont.ToolTipText = "Default Font"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonRunProfile
        '
        Me.ToolStripButtonRunProfile.AutoSize = False
        Me.ToolStripButtonRunProfile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRunProfile.Enabled = False
        Me.ToolStripButtonRunProfile.Image = My.Resources.Resources.Parse_VER21
        Me.ToolStripButtonRunProfile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonRunProfile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRunProfile.Name = "ToolStripButtonRunProfile"
        Me.ToolStripButtonRunProfile.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonRunProfile.Text = "ToolStripButton1"
        Me.ToolStripButtonRunProfile.ToolTipText = "Run Profile"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 48)
        '
        'TextBoxShowRelativeLines
        '
        Me.TextBoxShowRelativeLines.Location = New System.Drawing.Point(802, 61)
        Me.TextBoxShowRelativeLines.Name = "TextBoxShowRelativeLines"
        Me.TextBoxShowRelativeLines.Size = New System.Drawing.Size(71, 20)
        Me.TextBoxShowRelativeLines.TabIndex = 13
        '
        'RichTextBoxRelativeLineNumbers
        '
        Me.RichTextBoxRelativeLineNumbers.Enabled = False
        Me.RichTextBoxRelativeLineNumbers.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxRelativeLineNumbers.Location = New System.Drawing.Point(802, 87)
        Me.RichTextBoxRelativeLineNumbers.Name = "RichTextBoxRelativeLineNumbers"
        Me.RichTextBoxRelativeLineNumbers.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBoxRelativeLineNumbers.Size = New System.Drawing.Size(75, 470)
        Me.RichTextBoxRelativeLineNumbers.TabIndex = 5
        Me.RichTextBoxRelativeLineNumbers.Text = ""
        '
        'RichTextBoxLineNumbers
        '
        Me.RichTextBoxLineNumbers.Enabled = False
        Me.RichTextBoxLineNumbers.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxLineNumbers.Location = New System.Drawing.Point(6, 87)
        Me.RichTextBoxLineNumbers.Name = "RichTextBoxLineNumbers"
        Me.RichTextBoxLineNumbers.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBoxLineNumbers.Size = New System.Drawing.Size(75, 470)
        Me.RichTextBoxLineNumbers.TabIndex = 4
        Me.RichTextBoxLineNumbers.Text = ""
        '
        'TabPageParsedOutput
        '
        Me.TabPageParsedOutput.BackColor = System.Drawing.Color.Transparent
        Me.TabPageParsedOutput.Controls.Add(Me.LabelRowNumber)
        Me.TabPageParsedOutput.Controls.Add(Me.LabelOutputLineNumberInFile)
        Me.TabPageParsedOutput.Controls.Add(Me.RichTextBoxLinesInFile)
        Me.TabPageParsedOutput.Controls.Add(Me.TextBoxExecutionTimeParsedOutput)
        Me.TabPageParsedOutput.Controls.Add(Me.LabelExecutionTimeParsedOutput)
        Me.TabPageParsedOutput.Controls.Add(Me.ToolStripParsedOutput)
        Me.TabPageParsedOutput.Controls.Add(Me.RichTextBoxLineNumbersOutput)
        Me.TabPageParsedOutput.Controls.Add(Me.RichTextBoxOutput)
        Me.TabPageParsedOutput.Location = New System.Drawing.Point(4, 22)
        Me.TabPageParsedOutput.Name = "TabPageParsedOutput"
        Me.TabPageParsedOutput.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageParsedOutput.Size = New System.Drawing.Size(880, 577)
        Me.TabPageParsedOutput.TabIndex = 2
        Me.TabPageParsedOutput.Text = "Parsed Output"
        Me.TabPageParsedOutput.UseVisualStyleBackColor = True
        '
        'LabelRowNumber
        '
        Me.LabelRowNumber.AutoSize = True
        Me.LabelRowNumber.Location = New System.Drawing.Point(5, 561)
        Me.LabelRowNumber.Name = "LabelRowNumber"
        Me.LabelRowNumber.Size = New System.Drawing.Size(69, 13)
        Me.LabelRowNumber.TabIndex = 61
        Me.LabelRowNumber.Text = "Row Number"
        '
        'LabelOutputLineNumberInFile
        '
        Me.LabelOutputLineNumberInFile.AutoSize = True
        Me.LabelOutputLineNumberInFile.Location = New System.Drawing.Point(807, 560)
        Me.LabelOutputLineNumberInFile.Name = "LabelOutputLineNumberInFile"
        Me.LabelOutputLineNumberInFile.Size = New System.Drawing.Size(67, 13)
        Me.LabelOutputLineNumberInFile.TabIndex = 60
        Me.LabelOutputLineNumberInFile.Text = "Line Number"
        '
        'RichTextBoxLinesInFile
        '
        Me.RichTextBoxLinesInFile.Enabled = False
        Me.RichTextBoxLinesInFile.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxLinesInFile.Location = New System.Drawing.Point(802, 87)
        Me.RichTextBoxLinesInFile.Name = "RichTextBoxLinesInFile"
        Me.RichTextBoxLinesInFile.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBoxLinesInFile.Size = New System.Drawing.Size(75, 470)
        Me.RichTextBoxLinesInFile.TabIndex = 58
        Me.RichTextBoxLinesInFile.Text = ""
        '
        'TextBoxExecutionTimeParsedOutput
        '
        Me.TextBoxExecutionTimeParsedOutput.Enabled = False
        Me.TextBoxExecutionTimeParsedOutput.Location = New System.Drawing.Point(695, 61)
        Me.TextBoxExecutionTimeParsedOutput.Name = "TextBoxExecutionTimeParsedOutput"
        Me.TextBoxExecutionTimeParsedOutput.ReadOnly = True
        Me.TextBoxExecutionTimeParsedOutput.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxExecutionTimeParsedOutput.TabIndex = 57
        '
        'LabelExecutionTimeParsedOutput
        '
        Me.LabelExecutionTimeParsedOutput.AutoSize = True
        Me.LabelExecutionTimeParsedOutput.Location = New System.Drawing.Point(587, 64)
        Me.LabelExecutionTimeParsedOutput.Name = "LabelExecutionTimeParsedOutput"
        Me.LabelExecutionTimeParsedOutput.Size = New System.Drawing.Size(102, 13)
        Me.LabelExecutionTimeParsedOutput.TabIndex = 56
        Me.LabelExecutionTimeParsedOutput.Text = "Execution Time (ms)"
        '
        'ToolStripParsedOutput
        '
        Me.ToolStripParsedOutput.AutoSize = False
        Me.ToolStripParsedOutput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOutputPageSetup, Me.ToolStripButtonOutputPrint, Me.ToolStripButtonOutputPrintPreview, Me.ToolStripSeparator11, Me.ToolStripButtonOutputFont, Me.ToolStripButtonOutputDefaultFont, Me.ToolStripSeparator12, Me.ToolStripButtonOutputFileSaveAs, Me.ToolStripButtonOutputRunProfile, Me.ToolStripSeparator13})
        Me.ToolStripParsedOutput.Location = New System.Drawing.Point(3, 3)
        Me.ToolStripParsedOutput.Name = "ToolStripParsedOutput"
        Me.ToolStripParsedOutput.Size = New System.Drawing.Size(874, 48)
        Me.ToolStripParsedOutput.TabIndex = 8
        Me.ToolStripParsedOutput.Text = "File Save As"
        '
        'ToolStripButtonOutputPageSetup
        '
        Me.ToolStripButtonOutputPageSetup.AutoSize = False
        Me.ToolStripButtonOutputPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputPageSetup.Image = My.Resources.Resources.PageSetup
        Me.ToolStripButtonOutputPageSetup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputPageSetup.Name = "ToolStripButtonOutputPageSetup"
        Me.ToolStripButtonOutputPageSetup.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputPageSetup.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputPageSetup.ToolTipText = "Page Setup"
        '
        'ToolStripButtonOutputPrint
        '
        Me.ToolStripButtonOutputPrint.AutoSize = False
        Me.ToolStripButtonOutputPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputPrint.Image = My.Resources.Resources.Print
        Me.ToolStripButtonOutputPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputPrint.Name = "ToolStripButtonOutputPrint"
        Me.ToolStripButtonOutputPrint.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputPrint.Text = "ToolStripButton1"
        Me.ToolStripButtonOutputPrint.ToolTipText = "Print"
        '
        'ToolStripButtonOutputPrintPreview
        '
        Me.ToolStripButtonOutputPrintPreview.AutoSize = False
        Me.ToolStripButtonOutputPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputPrintPreview.Image = My.Resources.Resources.PrintPreview
        Me.ToolStripButtonOutputPrintPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOutputPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutputPrintPreview.Name = "ToolStripButtonOutputPrintPreview"
        Me.ToolStripButtonOutputPrintPreview.Size = New System.Drawing.Size(48, 48)
        Me.ToolStripButtonOutputPrintPreview.Text = "ToolStripButton2"
        Me.ToolStripButtonOutputPrintPreview.ToolTipText = "Print Preview"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 48)
        '
        'ToolStripButtonOutputFont
        '
        Me.ToolStripButtonOutputFont.AutoSize = False
        Me.ToolStripButtonOutputFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOutputFont.Image = My.Resources.Resources.ChangeFont
    End Sub

End Class
