Imports System.Data
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Builds the tree branches that a TreeView uses to offer insertable field tokens: driver's license
''' data, keyboard keys, credit card fields and players card data. Each Add_ routine takes a node
''' ByRef, replaces it with a newly built parent and fills it with leaf nodes whose Tag holds a
''' bracketed token such as "[FN]". The caller must attach the returned node to the tree.
''' Add_PC_Fields is the only routine that reads outside data: its fields come from
''' GetPlayersFieldList, which reads an XML spec file beside the executable. The routines share no
''' state and can be called in any order.
''' </summary>
Module mTreeMan

    ''' <summary>
    ''' Replaces the caller's node with a new "Drivers License Data" branch. Each leaf's Tag is its
    ''' field identifier and Text is only the display label. Image indexes refer to the TreeView's
    ''' ImageList.
    ''' </summary>
    Sub Add_DL_Fields(ByRef _DL As TreeNode)

        ' Assigning a new node through the ByRef parameter replaces the caller's reference. Any
        ' node passed in is left as it was, including its place in a tree, so it must be removed
        ' separately if needed.
        _DL = New TreeNode

        ' The same image is set for the normal and selected states, so the branch icon stays the
        ' same when the user selects it.
        With _DL
            .ImageIndex = 10
            .SelectedImageIndex = 10
            .Text = "Drivers License Data"
        End With

        ' One variable is reused, but each entry is a fresh New TreeNode. Adding the same TreeNode
        ' instance twice would throw, because a node can belong to only one collection.
        Dim NewNode As TreeNode

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "First Name"
            .Tag = "[FN]"
        End With
        ' The order of these Add calls is the order the fields appear under the branch, so new
        ' fields go where they should be listed.
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Middle Name"
            .Tag = "[MN]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Last Name"
            .Tag = "[LN]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Address 1"
            .Tag = "[A1]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Address 2"
            .Tag = "[A2]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "City"
            .Tag = "[CT]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "State"
            .Tag = "[ST]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Zip Code"
            .Tag = "[Z1]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Zip Code Extender"
            .Tag = "[Z2]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Date Of Birth"
            .Tag = "[BD]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Age"
            .Tag = "[AG]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Gender"
            .Tag = "[SX]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Social Security Number"
            .Tag = "[SS]"
        End With
        ' The whole number keeps its own tag next to the three part tags, so a template can use
        ' either the full value or its pieces.
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            ' The three S.S. parts split the number 3+2+4. For example, 123-45-6789 gives
            ' [SS1]=123, [SS2]=45 and [SS3]=6789.
            .Text = "S.S. First 3 Positions"
            .Tag = "[SS1]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "S.S. Middle 2 Positions"
            .Tag = "[SS2]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "S.S. Last 4 Positions"
            .Tag = "[SS3]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Expiration Date"
            .Tag = "[EX]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Issue Date"
            .Tag = "[ID]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Hair Color"
            .Tag = "[HC]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Eye Color"
            .Tag = "[EC]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Height_Feet"
            ' The feet and inch tags differ only in the case of their last letter, so keep that
            ' case as it is.
            .Tag = "[HTf]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Height_Inch"
            .Tag = "[HTi]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Weight"
            .Tag = "[WT]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Drivers License Number"
            .Tag = "[DL]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Endorsment Code"
            .Tag = "[ED]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Jurisdiction Code"
            .Tag = "[JC]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Classification Code"
            .Tag = "[CC]"
        End With
        _DL.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 1
            .SelectedImageIndex = 1
            .Text = "Current Date"
            .Tag = "[CD]"
        End With
        _DL.Nodes.Add(NewNode)

    End Sub


    ''' <summary>
    ''' Builds the "Keyboard Keys" branch. These nodes set no SelectedImageIndex, so when selected
    ''' they show the TreeView's default selected image.
    ''' </summary>
    Sub Add_ST_Fields(ByRef _ST As TreeNode)

        ' As in the other builders, the caller's reference is replaced rather than filled in.
        _ST = New TreeNode
        Dim NewNode As TreeNode

        With _ST
            .ImageIndex = 14
            .Text = "Keyboard Keys"
        End With

        ' Single keys use image 2 with no selected image.
        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 2
            .Text = "Tab"
            .Tag = "[TAB]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 2
            .Text = "Enter"
            .Tag = "[ENT]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 2
            .Text = "Home"
            .Tag = "[HOME]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 2
            .Text = "Page Up"
            .Tag = "[PGUP]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 2
            .Text = "Page Down"
            .Tag = "[PGDN]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 2
            .Text = "Space"
            .Tag = "[SP]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            ' Image 3 marks the modifier entries and the function-key group, unlike image 2 for
            ' single keys.
            .ImageIndex = 3
            .Text = "Shift + Key"
            .Tag = "[SHIFT]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 3
            .Text = "Alt + Key"
            .Tag = "[ALT]"
        End With
        _ST.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 3
            .Text = "Control + Key"
            .Tag = "[CTRL]"
        End With
        _ST.Nodes.Add(NewNode)


        ' The function-key group is kept in its own variable so the loop below can add children
        ' under it instead of under _ST.
        Dim FnNode As TreeNode

        ' This group node has no Tag, so selecting it yields Nothing rather than a token.
        FnNode = New TreeNode
        With FnNode
            .ImageIndex = 3
            .Text = "Function Keys"
        End With
        _ST.Nodes.Add(FnNode)

        ' Adds F1 to F24 with tags [F1] to [F24].
        For ix As Int16 = 1 To 24

            NewNode = New TreeNode
            With NewNode
                .ImageIndex = 3
                ' ix.ToString adds no padding. For example, ix = 7 gives Text "F7" and Tag "[F7]",
                ' not "F07".
                .Text = "F" & ix.ToString
                .Tag = "[F" & ix.ToString & "]"
            End With
            ' Function keys are children of FnNode, so they sit two levels below _ST, unlike the
            ' other key entries.
            FnNode.Nodes.Add(NewNode)

        Next

        ' This entry is added after the function-key group, so it is listed last in the branch.
        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 3
            .Text = "Normal Key(s)"
            .Tag = "[STATIC]"
        End With
        _ST.Nodes.Add(NewNode)

    End Sub


    ''' <summary>
    ''' Builds the "Credit Card Fields" branch. The parent sets both image indexes to 12, but the
    ''' five children set only ImageIndex 6, so a selected card field shows the TreeView's default
    ''' selected image.
    ''' </summary>
    Sub Add_CC_Fields(ByRef _CC As TreeNode)

        _CC = New TreeNode
        Dim NewNode As TreeNode

        With _CC
            .ImageIndex = 12
            .SelectedImageIndex = 12
            .Text = "Credit Card Fields"
        End With

        ' Each credit card leaf follows the same pattern: image 6, a display label and a bracketed
        ' CC tag.
        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 6
            .Text = "Card Name"
            .Tag = "[CCNAME]"
        End With
        _CC.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 6
            .Text = "Card Number"
            .Tag = "[CCNUM]"
        End With
        _CC.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 6
            .Text = "Card Expiration"
            .Tag = "[CCEXP]"
        End With
        _CC.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 6
            .Text = "Card Exp Month"
            .Tag = "[CCEXPM]"
        End With
        _CC.Nodes.Add(NewNode)

        NewNode = New TreeNode
        With NewNode
            .ImageIndex = 6
            .Text = "Card Exp Year"
            .Tag = "[CCEXPY]"
        End With
        _CC.Nodes.Add(NewNode)

    End Sub


    ''' <summary>
    ''' Builds the players-card branch from the TargetFields list in the form "TAG:Label|TAG:Label".
    ''' For example, "PID:Player Id" gives Tag "[PID]" and Text "Player Id". Every entry must
    ''' contain a colon. Without one, InStr returns 0 and Mid gets a length of -1, which throws.
    ''' Empty entries are dropped, so an empty list (no spec file or no TargetFields) gives a
    ''' branch with no fields.
    ''' </summary>
    Sub Add_PC_Fields(ByRef _PC As TreeNode)


        ' The branch is rebuilt from scratch on every call, so a changed spec file shows up the
        ' next time this runs.
        _PC = New TreeNode

        With _PC
            .ImageIndex = 13
            .SelectedImageIndex = 13
            .Text = "Players Card Data"
        End With

        Dim NewNode As TreeNode
        ' This value is never Nothing, because GetPlayersFieldList starts from "" and returns ""
        ' after any failure.
        Dim tSTR As String = GetPlayersFieldList()

        ' RemoveEmptyEntries drops the gaps left by doubled or trailing pipes. For example,
        ' "PID:Player Id||LVL:Level|" gives two nodes.
        For Each tVAL As String In tSTR.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)

            NewNode = New TreeNode
            With NewNode
                ' Leaves reuse the parent's image 13 but set no SelectedImageIndex.
                .ImageIndex = 13
                ' Mid is 1-based. For "PID:Player Id", InStr finds the colon at 4, so Mid(tVAL, 1,
                ' 3) is "PID" and the Tag is "[PID]". Nothing is trimmed, so " PID:x" gives "[
                ' PID]".
                .Tag = "[" & Mid(tVAL, 1, InStr(tVAL, ":") - 1) & "]"
                ' Everything after the first colon becomes the label, so any later colons stay in
                ' the text.
                .Text = Mid(tVAL, InStr(tVAL, ":") + 1)
            End With
            _PC.Nodes.Add(NewNode)

        Next

    End Sub


    ''' <summary>
    ''' Reads TargetFields from the first row of the "Spec" table in player.spec.xml beside the
    ''' executable. Any failure, such as a missing file, table, row or column, returns "".
    ''' </summary>
    Private Function GetPlayersFieldList() As String

        ' Setting the result first means that a failure at any later step inside the Try still
        ' returns the empty string.
        GetPlayersFieldList = ""

        Try

            ' ReadXml infers the tables from the file's elements, so a "Spec" table exists only if
            ' the XML has elements with that name.
            Dim SpecData As DataSet = New DataSet("player")
            ' The path is built from Application.StartupPath, so the file is looked up beside the
            ' executable and not in the current working directory.
            SpecData.ReadXml(Application.StartupPath & "\player.spec.xml")

            ' Only the first Spec row is read. Any further rows in the file are ignored.
            With SpecData.Tables("Spec").Rows(0)
                ' Item returns an Object that is converted to String on assignment. A missing or
                ' null TargetFields value throws here, and the Catch leaves the result as "".
                GetPlayersFieldList = .Item("TargetFields")
            End With

            SpecData.Dispose()
            SpecData = Nothing

        Catch ex As Exception

        End Try

    End Function

End Module
