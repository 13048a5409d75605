' Keeps a list of recently used files as menu entries. The constructor inserts a separator and
' fifteen file items into a drop-down menu, then loads saved paths through Setting. Add moves a
' path to position 1, shifts the others down and updates menu text and tooltips; clicking an item
' raises Click with its stored path. m_FileList and m_mnuItemFileList share indices 1 to 15, index
' 0 holds the separator, and Save writes the entries back under the keys Load reads.
Option Explicit On

Imports System.Windows.Forms
Imports SellaVia.Common

Public Class RecentFile_List

    Implements IRecentFileList

    Private m_MaxCount As Byte
    ''' <summary>
    ''' Slots 1 to m_MaxCount hold paths, most recent first; slot 0 is not used for paths.
    ''' </summary>
    Private m_FileList(15) As String
    Private m_mnuItemFileList(15) As ToolStripItem
    Private m_Count As Integer
    Private m_Recent_File_List As String


    Public Event Click(ByVal sFileName As String) Implements IRecentFileList.Click

    Public Property MaxCount As Byte Implements IRecentFileList.MaxCount
        Get
            Return m_MaxCount
        End Get
        Set(ByVal value As Byte)
        End Set
    End Property

    ''' <summary>
    ''' Index 0 returns the separator and 1 to 15 the file items; a larger index throws.
    ''' </summary>
    Default Public ReadOnly Property MnuItem(ByVal Index As Byte) As ToolStripItem
        Get
            MnuItem = m_mnuItemFileList(Index)
        End Get
    End Property

    Public Sub New(ByRef MnuItem As ToolStripMenuItem,
                   ByRef InsertmnuItem As ToolStripMenuItem,
                   Optional ByVal MaxFiles As Byte = 15,
                   Optional ByVal Recent_File_List As String = "Recent_File_List")
        ' Items go directly after InsertmnuItem. If it is not in the drop-down, IndexOf returns -1
        ' and they go at the top.
        MyClass.New(MnuItem, MnuItem.DropDownItems.IndexOf(InsertmnuItem) + 1, MaxFiles, Recent_File_List)
    End Sub

    Public Sub New(ByRef MnuItem As ToolStripMenuItem,
                   ByVal InsertItemIndex As Integer,
                   Optional ByVal MaxFiles As Byte = 15,
                   Optional ByVal Recent_File_List As String = "Recent_File_List")
        Dim ix As Integer

        m_Recent_File_List = Recent_File_List

        m_MaxCount = MaxFiles

        ' Limited to 15 because the arrays have 15 file slots.
        If m_MaxCount > 15 Then m_MaxCount = 15

        m_mnuItemFileList(0) = New ToolStripSeparator
        MnuItem.DropDownItems.Insert(InsertItemIndex, m_mnuItemFileList(0))
        ' Dummy-Einträge Welcher zB. in einem Menü erscheint

        For ix = 1 To m_mnuItemFileList.GetUpperBound(0)
            m_mnuItemFileList(ix) = New ToolStripMenuItem(ix.ToString + " File", Nothing, AddressOf m_mnuItemFileList_Click)
            MnuItem.DropDownItems.Insert(InsertItemIndex + ix, m_mnuItemFileList(ix))
            MnuItem.DropDownItems(InsertItemIndex + ix).AutoToolTip = True
        Next
        Load()
    End Sub

    Private Sub m_mnuItemFileList_Click(sender As Object, e As EventArgs)
        Try


            Dim ix As Integer

            For ix = 1 To m_mnuItemFileList.GetUpperBound(0)
                If m_mnuItemFileList(ix) Is sender Then
                    ' RaiseEvent runs the handlers synchronously, so an exception thrown by a
                    ' handler is caught below and shown in the message box.
                    RaiseEvent Click(m_FileList(ix))
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(String.Format("An unspecified error has occurred.{0}Please restart this application and try again or select an other position.{0}{0}In case of repetition, please contact us with a error report.{0}{0}Exception Message:{0}{1}", Environment.NewLine, ex.Message), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Load()
        Dim i As Integer
        Dim RegValue As String

        m_Count = 0

        For i = 0 To m_mnuItemFileList.GetUpperBound(0)
            m_mnuItemFileList(i).Visible = False
        Next

        ' Reading from the highest key down and adding each in turn leaves File_1 at position 1,
        ' because Add puts the newest entry first.
        For i = m_MaxCount To 1 Step -1
            RegValue = Setting.GetValue(m_Recent_File_List, "File_" & i, "")
            If RegValue <> "" Then Add(RegValue)
        Next
    End Sub

    Public Sub Add(ByVal FileName As String)
        Dim i As Integer
        Dim iLast As Integer

        If FileName = "" Then Exit Sub
        iLast = 0 ' Wenn Dieselbe Datei, dann an 1.verschieben von dieser Position
        ' Dann gibt es Tatsachlich eine Änderung
        For i = 1 To m_MaxCount
            If m_FileList(i) <> "" Then
                ' Matching ignores case, so C:\A.txt and c:\a.TXT count as the same file, and the
                ' new spelling replaces the old one.
                If FileName.ToUpper = m_FileList(i).ToUpper Then iLast = i
            End If
        Next
        If iLast = 0 Then
            If m_Count = 0 And m_MaxCount > 0 Then
                m_mnuItemFileList(0).Visible = True
                m_mnuItemFileList(1).Visible = True
            End If
            ' Once full, the count stays at m_MaxCount and the shift below drops the oldest entry:
            ' with A, B, C and MaxCount 3, adding D gives D, A, B.
            If m_Count < m_MaxCount Then m_Count += 1

            For i = m_Count To 2 Step -1
                m_FileList(i) = m_FileList(i - 1)
                ' The leading & makes the slot number the item's access key; the shown path is
                ' limited to 50 characters and the tooltip to 100.
                m_mnuItemFileList(i).Text = "&" & i & " " & MaxDirLen(m_FileList(i), 50)
                m_mnuItemFileList(i).ToolTipText = MaxDirLen(m_FileList(i), 100)
                m_mnuItemFileList(i).Visible = True
            Next
        Else
            ' An existing entry moves to the front: the entries above it shift down by one and its
            ' old slot is overwritten, so A, B, C plus C gives C, A, B.
            For i = iLast To 2 Step -1
                m_FileList(i) = m_FileList(i - 1)
                m_mnuItemFileList(i).Text = "&" & i & " " & MaxDirLen(m_FileList(i), 50)
                m_mnuItemFileList(i).ToolTipText = MaxDirLen(m_FileList(i), 100)
            Next
        End If
        ' With MaxCount 0 nothing is stored or shown.
        If m_MaxCount > 0 Then
            m_FileList(1) = FileName
            m_mnuItemFileList(1).Text = "&" & 1 & " " & MaxDirLen(m_FileList(1), 50)
            m_mnuItemFileList(i).ToolTipText = MaxDirLen(m_FileList(i), 100)
        End If
    End Sub

    ''' <summary>
    ''' Shortens a path to MaxSize characters by keeping the first segment and the file name, then
    ''' putting back parent folders, nearest first, while they fit. "C:\a\bb\ccc\file.txt" with
    ''' MaxSize 19 becomes "C:\...\ccc\file.txt" because bb no longer fits.
    ''' </summary>
    Private Function MaxDirLen(ByVal Pfad As String, ByVal MaxSize As Byte) As String
        Dim RetValue As String = Pfad
        Dim SplitPath() As String
        Dim HelpPath As String
        Dim i As Integer
        Dim MinPos As Integer


        If Pfad.Length <= MaxSize Then Return RetValue

        SplitPath = Pfad.Split("\")

        HelpPath = SplitPath(0) + "\...\"
        MinPos = HelpPath.Length

        HelpPath += SplitPath(SplitPath.GetUpperBound(0))

        For i = SplitPath.GetUpperBound(0) - 1 To 1 Step -1
            If HelpPath.Length + SplitPath(i).Length + 1 <= MaxSize Then
                ' Each folder is inserted just after "\...\", so a folder added later lands before
                ' the earlier ones, and the original order is kept.
                HelpPath = HelpPath.Insert(MinPos, SplitPath(i) + "\")
            Else
                Exit For
            End If
        Next
        ' If the first segment and the file name alone exceed MaxSize, the end is cut and replaced
        ' by "...", giving exactly MaxSize characters.
        If HelpPath.Length > MaxSize Then HelpPath = HelpPath.Substring(0, MaxSize - 3) + "..."

        RetValue = HelpPath
        Return RetValue
    End Function

    ''' <summary>
    ''' Writes File_1 to File_MaxCount under the list name, so Load on the next start restores the
    ''' same order.
    ''' </summary>
    Public Sub Save()
        Dim i As Byte

        For i = 1 To m_MaxCount
            Setting.SetValue(m_Recent_File_List, "File_" & i, m_FileList(i))
        Next
    End Sub
End Class
