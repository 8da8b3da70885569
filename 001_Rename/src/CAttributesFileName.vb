' Applies the timestamp and attribute settings in attributesConfig to one file shown in a ListView
' row, then updates that row to match. The private constructor and the shared instance property
' make the single object reachable only as a CRenameParent. changeFileOverrides reads the current
' times from sub-items 4 to 6 and writes each enabled time that differs. It then handles
' read-only, archive, system and hidden in that fixed order and rebuilds column 7 from one marker
' per attribute. Each change on disk is logged when it is made, and every before/after pair goes
' to saveChangeFileAttributes at the end.
Imports System.IO

Public Class CAttributesFileName
    Inherits CRenameParent

#Region "シングルトン"
    ''' <summary>
    ''' Created when the class is first used; the Private constructor below keeps it the only
    ''' instance, handed out through instance.
    ''' </summary>
    Private Shared _singleton As New CAttributesFileName
    Private Sub New()
        MyBase.New()
    End Sub
    Public Shared ReadOnly Property instance() As CRenameParent
        Get
            Return _singleton
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Overrides the base per-item hook for one row. isJikko, isSelected and itemsCount are not
    ''' read here, so the file itself is changed on every call, with no preview-only mode. Every
    ''' return is RETURN_SUCCESS. A file that no longer exists returns early with the row unchanged
    ''' and nothing saved. Exceptions from the File calls or Date.Parse are not caught here.
    ''' </summary>
    Protected Overrides Function changeFileOverrides(ByVal isJikko As Boolean, ByVal isSelected As Boolean, ByVal itemsCount As Integer, ByVal lvitm As System.Windows.Forms.ListViewItem) As CCommon.GE_RETURN_CHANGE_FILE
        Dim attributesConfig As ATTRIBUTES_CONFIG
        attributesConfig = Me.attributesConfig    'メンバ変数を取得
        Dim filePath As String = String.Empty
        Dim sbord As New Text.StringBuilder
        Dim beChangeNormal As Boolean = False
        ' Column 0 holds the file name; makeFilePath turns it and the row into the full path that
        ' every File call below uses.
        filePath = CCommon.makeFilePath(lvitm.SubItems(0).Text, lvitm)
        If (System.IO.File.Exists(filePath) = False) Then
            Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
        End If
        '読取専用属性がある場合 
        beChangeNormal = Me.checkReadOnly(filePath)
        '作成日時
        Dim dtmSetCreate As Date = Date.Parse(lvitm.SubItems(4).Text)
        Dim dtmAfterSetCreate As Date   '変更後の日付設定
        ' The row's column 4 text is the before value, so it must be parseable by Date.Parse. When
        ' isCreate is off, the after value is reset to the before value, so the saved record shows
        ' no change for the creation time.
        dtmAfterSetCreate = attributesConfig.createTime
        If (attributesConfig.isCreate = True) Then
            ' Dates are compared exactly. Only a differing time is written, logged and shown back
            ' in the row as yyyy/MM/dd HH:mm:ss, so an unchanged time adds no log entry.
            If (dtmSetCreate.Equals(dtmAfterSetCreate) = False) Then
                System.IO.File.SetCreationTime(filePath, dtmAfterSetCreate)   '作成日時
                Me.logWriteFileTime(filePath, dtmSetCreate, dtmAfterSetCreate, "作成日時", False)
                lvitm.SubItems(4).Text = dtmAfterSetCreate.ToString("yyyy/MM/dd HH:mm:ss")
                If (lvitm.SubItems(4).ForeColor = CCommon.GC_UNDO_FORE_COLOR) Then
                    ' Per-cell colours show only when UseItemStyleForSubItems is False. A cell
                    ' still in the undo colour is set back to black once it shows the newly
                    ' applied value.
                    lvitm.UseItemStyleForSubItems = False
                    lvitm.SubItems(4).ForeColor = System.Drawing.Color.Black
                End If
            End If
        Else
            dtmAfterSetCreate = dtmSetCreate
        End If
        '更新日時
        Dim dtmSetUpdate As Date = Date.Parse(lvitm.SubItems(5).Text)
        ' The same steps repeat for the last-write time in column 5 and, below, the last-access
        ' time in column 6, each gated by its own flag.
        Dim dtmAfterSetUpdate As Date   '変更後の日付設定
        dtmAfterSetUpdate = attributesConfig.updateTime
        If (attributesConfig.isUpdate = True) Then
            If (dtmSetUpdate.Equals(dtmAfterSetUpdate) = False) Then
                System.IO.File.SetLastWriteTime(filePath, dtmAfterSetUpdate)  '更新日時
                Me.logWriteFileTime(filePath, dtmSetUpdate, dtmAfterSetUpdate, "更新日時", False)
                lvitm.SubItems(5).Text = dtmAfterSetUpdate.ToString("yyyy/MM/dd HH:mm:ss")
                If (lvitm.SubItems(5).ForeColor = CCommon.GC_UNDO_FORE_COLOR) Then
                    lvitm.UseItemStyleForSubItems = False
                    lvitm.SubItems(5).ForeColor = System.Drawing.Color.Black
                End If
            End If
        Else
            dtmAfterSetUpdate = dtmSetUpdate
        End If
        'アクセス日時
        Dim dtmSetAccess As Date = Date.Parse(lvitm.SubItems(6).Text)
        Dim dtmAfterSetAccess As Date   '変更後の日付設定
        dtmAfterSetAccess = attributesConfig.accessTime
        If (attributesConfig.isAccess = True) Then
            If (dtmSetAccess.Equals(dtmAfterSetAccess) = False) Then
                System.IO.File.SetLastAccessTime(filePath, dtmAfterSetAccess) 'アクセス日時
                Me.logWriteFileTime(filePath, dtmSetAccess, dtmAfterSetAccess, "アクセス日時", False)
                lvitm.SubItems(6).Text = dtmAfterSetAccess.ToString("yyyy/MM/dd HH:mm:ss")
                If (lvitm.SubItems(6).ForeColor = CCommon.GC_UNDO_FORE_COLOR) Then
                    lvitm.UseItemStyleForSubItems = False
                    lvitm.SubItems(6).ForeColor = System.Drawing.Color.Black
                End If
            End If
        Else
            dtmAfterSetAccess = dtmSetAccess
        End If

        '読取専用属性がある場合元に戻す 
        If (beChangeNormal = True) Then
            ' When checkReadOnly returned True, the read-only bit is ORed back in here. This
            ' happens after the three time setters and before the read-only block reads the
            ' attributes, so that block compares against the file's original read-only state.
            System.IO.File.SetAttributes(filePath, _
                                        System.IO.File.GetAttributes(filePath) Or IO.FileAttributes.ReadOnly)
        End If

        '読取専用
        Dim beSetReadOnly As Boolean = False     '元々設定されている状態
        Dim beChangeReadOnly As Boolean = False  '変更後の状態
        ' attReadOnly is a three-state CheckState. Checked forces the bit on and Unchecked forces
        ' it off. Indeterminate leaves the file as it is and only reports the current state,
        ' recording it as both before and after.
        If (attributesConfig.attReadOnly.Equals(CheckState.Indeterminate) = False) Then
            '読み取り専用属性が設定されているか
            If ((System.IO.File.GetAttributes(filePath) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly) Then
                beSetReadOnly = True
            Else
                beSetReadOnly = False
            End If

            If (attributesConfig.attReadOnly.Equals(CheckState.Checked)) Then
                '読み取り専用
                beChangeReadOnly = True
                ' One marker is appended per attribute in the order read-only, archive, system,
                ' hidden, so column 7 gets four markers. GC_ATTRIBUTES_ELSE fills a slot whose
                ' attribute ends up unset.
                sbord.Append(CCommon.GC_ATTRIBUTES_READ_ONLY)
            ElseIf (attributesConfig.attReadOnly.Equals(CheckState.Unchecked)) Then
                'その他
                beChangeReadOnly = False
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
            End If
            ' Only a real change touches the file and writes a log entry; asking for the state the
            ' file already has does nothing here.
            If beSetReadOnly.Equals(beChangeReadOnly) = False Then
                If beChangeReadOnly = True Then
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Or IO.FileAttributes.ReadOnly)
                Else
                    ' Xor clears the bit safely because this branch is reached only when
                    ' beSetReadOnly is True, so the bit is known to be set. For example, Hidden Or
                    ' ReadOnly, Xor ReadOnly, leaves Hidden.
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Xor IO.FileAttributes.ReadOnly)
                End If
                Me.logWriteFileAttributes(filePath, "読み取り専用属性", False)
            End If
        Else 'Indeterminate
            ' In the Indeterminate case the file is left alone; the current bit decides the marker
            ' and both flags.
            If (System.IO.File.GetAttributes(filePath) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                sbord.Append(CCommon.GC_ATTRIBUTES_READ_ONLY)
                beSetReadOnly = True
                beChangeReadOnly = True
            Else
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
                beSetReadOnly = False
                beChangeReadOnly = False
            End If
        End If

        'アーカイブ
        Dim beSetArchive As Boolean = False     '元々設定されている状態
        Dim beChangeArchive As Boolean = False  '変更後の状態
        ' Archive, system and hidden follow the same tri-state pattern. Each reads the attributes
        ' afresh, so changes made by earlier SetAttributes calls are kept when the next bit is
        ' ORed or XORed.
        If (attributesConfig.attArchive.Equals(CheckState.Indeterminate) = False) Then
            'アーカイブ属性が設定されているか
            If ((System.IO.File.GetAttributes(filePath) And IO.FileAttributes.Archive) = IO.FileAttributes.Archive) Then
                beSetArchive = True
            Else
                beSetArchive = False
            End If

            If (attributesConfig.attArchive.Equals(CheckState.Checked)) Then
                'アーカイブ
                beChangeArchive = True
                sbord.Append(CCommon.GC_ATTRIBUTES_ARCHIVE)
            ElseIf (attributesConfig.attArchive.Equals(CheckState.Unchecked)) Then
                'その他
                beChangeArchive = False
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
            End If
            If beSetArchive.Equals(beChangeArchive) = False Then
                If beChangeArchive = True Then
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Or IO.FileAttributes.Archive)
                Else
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Xor IO.FileAttributes.Archive)
                End If
                Me.logWriteFileAttributes(filePath, "アーカイブ属性", False)
            End If
        Else 'Indeterminate
            'アーカイブ属性が設定されているか
            If (System.IO.File.GetAttributes(filePath) And IO.FileAttributes.Archive) = IO.FileAttributes.Archive Then
                sbord.Append(CCommon.GC_ATTRIBUTES_ARCHIVE)
                beSetArchive = True
                beChangeArchive = True
            Else
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
                beSetArchive = False
                beChangeArchive = False
            End If
        End If

        'システム
        Dim beSetSystem As Boolean = False     '元々設定されている状態
        Dim beChangeSystem As Boolean = False  '変更後の状態
        If (attributesConfig.attSystem.Equals(CheckState.Indeterminate) = False) Then
            'システム属性が設定されているか
            If ((System.IO.File.GetAttributes(filePath) And IO.FileAttributes.System) = IO.FileAttributes.System) Then
                beSetSystem = True
            Else
                beSetSystem = False
            End If

            If (attributesConfig.attSystem.Equals(CheckState.Checked)) Then
                'システム
                beChangeSystem = True
                sbord.Append(CCommon.GC_ATTRIBUTES_SYSTEM)
            ElseIf (attributesConfig.attSystem.Equals(CheckState.Unchecked)) Then
                'その他
                beChangeSystem = False
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
            End If
            If beSetSystem.Equals(beChangeSystem) = False Then
                If beChangeSystem = True Then
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Or IO.FileAttributes.System)
                Else
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Xor IO.FileAttributes.System)
                End If
                Me.logWriteFileAttributes(filePath, "システム属性", False)
            End If
        Else 'Indeterminate
            'システム属性が設定されているか
            If (System.IO.File.GetAttributes(filePath) And IO.FileAttributes.System) = IO.FileAttributes.System Then
                sbord.Append(CCommon.GC_ATTRIBUTES_SYSTEM)
                beSetSystem = True
                beChangeSystem = True
            Else
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
                beSetSystem = False
                beChangeSystem = False
            End If
        End If

        '隠しファイル
        Dim beSetHide As Boolean = False     '元々設定されている状態
        Dim beChangeHide As Boolean = False  '変更後の状態
        If (attributesConfig.attHidden.Equals(CheckState.Indeterminate) = False) Then
            '隠しファイル属性が設定されているか
            If ((System.IO.File.GetAttributes(filePath) And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden) Then
                beSetHide = True
            Else
                beSetHide = False
            End If

            If (attributesConfig.attHidden.Equals(CheckState.Checked)) Then
                '隠しファイル
                beChangeHide = True
                sbord.Append(CCommon.GC_ATTRIBUTES_HIDDEN)
            ElseIf (attributesConfig.attHidden.Equals(CheckState.Unchecked)) Then
                'その他
                beChangeHide = False
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
            End If
            If beSetHide.Equals(beChangeHide) = False Then
                If beChangeHide = True Then
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Or IO.FileAttributes.Hidden)
                Else
                    System.IO.File.SetAttributes(filePath, _
                                                 System.IO.File.GetAttributes(filePath) Xor IO.FileAttributes.Hidden)
                End If
                Me.logWriteFileAttributes(filePath, "隠しファイル属性", False)
            End If
        Else 'Indeterminate
            '隠しファイル属性が設定されているか
            If (System.IO.File.GetAttributes(filePath) And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden Then
                sbord.Append(CCommon.GC_ATTRIBUTES_HIDDEN)
                beSetHide = True
                beChangeHide = True
            Else
                sbord.Append(CCommon.GC_ATTRIBUTES_ELSE)
                beSetHide = False
                beChangeHide = False
            End If
        End If
        ' Column 7 is rewritten from the markers even when no attribute changed, and it is
        ' recoloured black if it was in the undo colour.
        lvitm.SubItems(7).Text = sbord.ToString
        If lvitm.SubItems(7).ForeColor = CCommon.GC_UNDO_FORE_COLOR Then
            lvitm.UseItemStyleForSubItems = False
            lvitm.SubItems(7).ForeColor = System.Drawing.Color.Black
        End If
        ' Every before/after pair is passed. Disabled times and Indeterminate attributes arrive
        ' with equal values on both sides.
        Me.saveChangeFileAttributes(filePath, dtmSetCreate, dtmAfterSetCreate, dtmSetUpdate, dtmAfterSetUpdate, _
                               dtmSetAccess, dtmAfterSetAccess, beSetReadOnly, beChangeReadOnly, beSetArchive, _
                               beChangeArchive, beSetSystem, beChangeSystem, beSetHide, beChangeHide)

        Return CCommon.GE_RETURN_CHANGE_FILE.RETURN_SUCCESS
    End Function

End Class
