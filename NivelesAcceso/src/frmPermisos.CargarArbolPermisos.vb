Imports EmbeddedResources
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class frmPermisos
    Inherits Form

    ''' <summary>
    ''' Rebuilds the whole permission tree. Some groups are always shown. Others, or single entries
    ''' in them, are added only when the database kind passes a stored test, when the current user
    ''' may edit permissions, or when PanelLoader.UseLocalImages is set. Groups are added in the
    ''' order they should appear.
    ''' </summary>
    Private Sub LoadPermissionTree()
        ' Evaluated once, so every admin-only part of the tree is gated by the same answer. It
        ' controls one whole group and single entries in two other places.
        Dim permisosAdmin As Boolean = CanEditPermissions()

        ' Clearing first makes each call rebuild from scratch; without it, a second call would
        ' append a duplicate set of groups. Any state held on the old nodes is discarded along
        ' with them.
        trvPermisos.Nodes.Clear()

        ' One variable is reused for every group. Once a node has been added to trvPermisos it
        ' stays attached, so pointing the variable at the next group leaves the earlier one in
        ' place.
        Dim permisosSitio As TreeNode
        ' Each node is built from a three-string Permisos plus one more string, all fetched from
        ' the resource reader by index. A wrong index changes the key or text silently, with no
        ' compile-time check.
        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(6757)), StringResourceReader.GetString(6790))
        ' The children here mostly take their first field from a different index than the group
        ' node, and Permisos.Equals compares all three fields. So no child equals its group, and
        ' each one is saved and matched as its own row. When LoadPermissions matches this group
        ' node it checks the node and goes no deeper, so that pass never sets the children's
        ' Checked values.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(6862)), StringResourceReader.GetString(6891)))
        ' This third field turns up again as a child of the database-kind group near the end,
        ' under other first and second fields. Equals needs all three fields to agree, so a stored
        ' row for one of these nodes never checks the other.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(6966)), StringResourceReader.GetString(6991)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(7062)), StringResourceReader.GetString(7087)))
        ' Unlike its siblings, this child takes its first field from the index the group nodes
        ' use. Its three strings are the same as those of a later top-level group node, so Equals
        ' treats the two as one permission. Saving either writes the same row. When that row is
        ' stored, LoadPermissions checks both, though it checks this child only if its own group
        ' node was not matched first.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(7158)), StringResourceReader.GetString(7181)))
        ' Every child of this opening group is added without a condition, so the group looks the
        ' same for every database kind and every user.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(7250)), StringResourceReader.GetString(7275)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(7346)), StringResourceReader.GetString(7371)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(7442)), StringResourceReader.GetString(7459)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(7540)), StringResourceReader.GetString(7573)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(7652)), StringResourceReader.GetString(7673)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(6835), StringResourceReader.GetString(6732), StringResourceReader.GetString(7730)), StringResourceReader.GetString(7749)))
        ' Nodes.Add appends, so the on-screen order of groups follows the order of these Add
        ' calls. Conditional groups drop out of the sequence without reordering the rest.
        trvPermisos.Nodes.Add(permisosSitio)

        ' The comparison result is widened to Long and masked to 32 bits, so the test is unsigned.
        ' A result of 1 stays 1 and 0 stays 0, but -1 becomes 4294967295. So a database kind that
        ' sorts before the stored string passes against any threshold below 4294967295. The stored
        ' threshold is masked the same way, so a negative stored value becomes a large positive
        ' one.
        If (CLng(Operators.CompareString(_databaseKind, StringResourceReader.GetString(5168), EmbeddedDataReader.ReadInt32(2732) <> 0)) And &HFFFFFFFFL) > (CLng(EmbeddedDataReader.ReadInt32(2736)) And &HFFFFFFFFL) Then
            ' Worked through with a stored threshold of 0: an equal database kind gives 0, and 0 >
            ' 0 fails. A kind that sorts after the stored string gives 1 and passes. A kind that
            ' sorts before it gives -1, which is masked to 4294967295, and that passes too. The
            ' Boolean third argument of CompareString selects text comparison, which ignores case,
            ' whenever the stored flag is nonzero.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(7814)), StringResourceReader.GetString(7833))
            ' As in the opening group, the children take a first field that differs from their
            ' group node's, so each child is a separate stored permission from its parent.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(7877)), StringResourceReader.GetString(7892)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(7965)), StringResourceReader.GetString(7984)))
            ' This third-field index is used again by children in three later groups, each time
            ' with a different first or second field, so all of these stay distinct rows under
            ' Permisos.Equals.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(5457)), StringResourceReader.GetString(8037)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8074)), StringResourceReader.GetString(8099)))
            ' The third field is the same one used by the odd child of the opening group and by a
            ' later top-level group node. The first field differs here, so this entry is a
            ' separate permission from both.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(7158)), StringResourceReader.GetString(8128)))
            trvPermisos.Nodes.Add(permisosSitio)

            ' Still inside the first database-kind test. This group and the next two appear or
            ' disappear together with the group above.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8157)), StringResourceReader.GetString(8186))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8229)), StringResourceReader.GetString(8268)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8303)), StringResourceReader.GetString(8340)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8391)), StringResourceReader.GetString(8430)))
            trvPermisos.Nodes.Add(permisosSitio)

            ' A child in a later always-shown group uses this group node's third field, but with
            ' different first and second fields, so the two are stored and matched separately.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8495)), StringResourceReader.GetString(8520))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8557)), StringResourceReader.GetString(8588)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8615)), StringResourceReader.GetString(8658)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8703)), StringResourceReader.GetString(8738)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8775)), StringResourceReader.GetString(8820)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8867)), StringResourceReader.GetString(8906)))
            trvPermisos.Nodes.Add(permisosSitio)

            ' Last of the groups behind the first database-kind test. When the test fails, none of
            ' these nodes exist. A stored row for one of them is still read by
            ' GetEmployeePermissions, but it matches no node, shows no checkbox and is not written
            ' back by SavePermissions.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(8963)), StringResourceReader.GetString(8984))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9019)), StringResourceReader.GetString(9050)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9077)), StringResourceReader.GetString(9118)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9161)), StringResourceReader.GetString(9194)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9229)), StringResourceReader.GetString(9272)))
            trvPermisos.Nodes.Add(permisosSitio)
        End If

        ' The whole group is shown only to users who can edit permissions.
        If permisosAdmin Then
            ' Rows for this group are matched only when the group exists. For a user without edit
            ' rights LoadPermissions finds no node for them, and SavePermissions cannot write
            ' them, because it walks only the nodes that are present in trvPermisos.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9317)), StringResourceReader.GetString(9338))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9371)), StringResourceReader.GetString(9400)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9425)), StringResourceReader.GetString(9464)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9505)), StringResourceReader.GetString(9532)))
            trvPermisos.Nodes.Add(permisosSitio)
        End If

        ' This group is always shown. Two of its entries depend on tests of their own, and the
        ' rest appear for every user.
        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9575)), StringResourceReader.GetString(9588))
        ' The same third field and label appear again as a child of the database-kind group below,
        ' under a different first field, so the two nodes load and save independently of each
        ' other.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9611)), StringResourceReader.GetString(9664)))
        ' This test reads its own pair of stored values, separate from the ones guarding the
        ' groups above, so the two tests can pass independently. The unsigned mapping is the same:
        ' -1 becomes 4294967295.
        If (CLng(Operators.CompareString(_databaseKind, StringResourceReader.GetString(5168), EmbeddedDataReader.ReadInt32(2740) <> 0)) And &HFFFFFFFFL) > (CLng(EmbeddedDataReader.ReadInt32(2744)) And &HFFFFFFFFL) Then
            ' Worked through with a stored threshold of 1: a result of 1 or 0 fails, and only -1,
            ' masked to 4294967295, passes. So only a database kind that sorts before the stored
            ' string would get this entry.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9719)), StringResourceReader.GetString(9762)))
        End If
        ' These two entries follow the conditional one. Whether that entry is present shifts their
        ' position in the group but leaves their Permisos unchanged.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9811)), StringResourceReader.GetString(9856)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9903)), StringResourceReader.GetString(9944)))
        ' The same entry is also built in both branches of the later database-kind split, each time
        ' behind this flag. Keeping all three guards aligned stops the option from showing in one
        ' group while hidden in another.
        If permisosAdmin Then
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(7864), StringResourceReader.GetString(6732), StringResourceReader.GetString(9987)), StringResourceReader.GetString(10030)))
        End If
        ' The group is attached after the admin check, so a user with edit rights sees one more
        ' child at the end of the group than other users do.
        trvPermisos.Nodes.Add(permisosSitio)

        ' This group node's third field appears again as a child of the database-kind group. That
        ' child's label comes from the index that this group's children use as their first field.
        ' The shared indices do not link the nodes, because Equals compares the three Permisos
        ' fields and never the label.
        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(10075)), StringResourceReader.GetString(10094))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10125), StringResourceReader.GetString(6732), StringResourceReader.GetString(10138)), StringResourceReader.GetString(10165)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10125), StringResourceReader.GetString(6732), StringResourceReader.GetString(10222)), StringResourceReader.GetString(10259)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10125), StringResourceReader.GetString(6732), StringResourceReader.GetString(5457)), StringResourceReader.GetString(10296)))
        ' Same third-field index as the first child of the database-kind group, but the first
        ' field differs, so the two rows are separate.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10125), StringResourceReader.GetString(6732), StringResourceReader.GetString(1181)), StringResourceReader.GetString(10335)))
        trvPermisos.Nodes.Add(permisosSitio)

        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(10386)), StringResourceReader.GetString(10403))
        ' The seven children of this group share one first field and one second field. Inside the
        ' group only the third field tells them apart, so two children built from the same third
        ' index would be equal under Permisos.Equals.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10432), StringResourceReader.GetString(6732), StringResourceReader.GetString(10443)), StringResourceReader.GetString(10464)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10432), StringResourceReader.GetString(6732), StringResourceReader.GetString(10503)), StringResourceReader.GetString(10528)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10432), StringResourceReader.GetString(6732), StringResourceReader.GetString(10569)), StringResourceReader.GetString(10590)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10432), StringResourceReader.GetString(6732), StringResourceReader.GetString(10623)), StringResourceReader.GetString(10648)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10432), StringResourceReader.GetString(6732), StringResourceReader.GetString(10719)), StringResourceReader.GetString(10754)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10432), StringResourceReader.GetString(6732), StringResourceReader.GetString(10801)), StringResourceReader.GetString(10828)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10432), StringResourceReader.GetString(6732), StringResourceReader.GetString(10849)), StringResourceReader.GetString(10878)))
        trvPermisos.Nodes.Add(permisosSitio)

        ' This group node carries the same three strings as the child with the odd first field in
        ' the opening group, so both stand for one stored permission. Because this node is
        ' top-level, LoadPermissions always tests it directly and checks it whenever that row is
        ' stored.
        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(7158)), StringResourceReader.GetString(10919))
        ' These children use a second field of their own instead of the one shared by nearly every
        ' other node, so their rows differ from those of every other node, even where a third
        ' field repeats.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11006)), StringResourceReader.GetString(11021)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11070)), StringResourceReader.GetString(11085)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11120)), StringResourceReader.GetString(11145)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11166)), StringResourceReader.GetString(11197)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11222)), StringResourceReader.GetString(11255)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11284)), StringResourceReader.GetString(11315)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11362)), StringResourceReader.GetString(11385)))
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(8495)), StringResourceReader.GetString(11402)))
        ' Same third field and label as an entry in the database-kind group below, but with this
        ' group's own first and second fields, so checking one never checks the other.
        permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11421)), StringResourceReader.GetString(11452)))
        ' Only this one entry depends on the panel setting; the rest of the group is always shown.
        ' The setting is read only while the tree is built, so a later change takes effect only on
        ' the next rebuild.
        If PanelLoader.UseLocalImages Then
            ' RecordPermission also reads PanelLoader.UseLocalImages, to choose which insert it
            ' issues. So this one setting both adds this entry and changes how every checked node
            ' is saved.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(10966), StringResourceReader.GetString(10983), StringResourceReader.GetString(11477)), StringResourceReader.GetString(11494)))
        End If
        trvPermisos.Nodes.Add(permisosSitio)

        ' This group node has no children, so it shows as a single top-level leaf.
        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(11569)), StringResourceReader.GetString(11602))
        ' A childless node can only be stored by being checked itself. When it is unchecked,
        ' SaveNodePermissions finds no children to visit, whatever the stored child-count
        ' threshold is, so nothing is recorded for it.
        trvPermisos.Nodes.Add(permisosSitio)

        ' Unlike the other database-kind tests, this one checks the raw -1, 0 or 1 result for
        ' equality, with no masking. CompareString returns only those three values, so a stored
        ' value outside them sends every user to the Else branch.
        If Operators.CompareString(_databaseKind, StringResourceReader.GetString(5168), EmbeddedDataReader.ReadInt32(2748) <> 0) = EmbeddedDataReader.ReadInt32(2752) Then
            ' Both branches build a group with the same key and label and largely the same
            ' children in the same order. This branch passes a different second Permisos argument
            ' throughout, and it leaves out several entries that the Else branch adds. A change to
            ' an entry here usually needs the matching change in the other branch.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(11647), StringResourceReader.GetString(11670)), StringResourceReader.GetString(11693))
            ' Worked through with a stored value of 0: only a database kind equal to the stored
            ' string reaches this branch, ignoring case if the flag read just before is nonzero.
            ' Every other kind uses the Else group, and so does every kind when the stored value
            ' is not -1, 0 or 1.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(1181)), StringResourceReader.GetString(11745)))
            ' Permisos.Equals includes the second field, so rows saved while this branch is active
            ' never match the Else branch's nodes, the group node included, and the same holds the
            ' other way. If the database kind moves to the other branch, permissions stored
            ' earlier for this group load as unchecked.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(11808)), StringResourceReader.GetString(11849)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(11421)), StringResourceReader.GetString(11452)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(11888)), StringResourceReader.GetString(11931)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(11970)), StringResourceReader.GetString(12021)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12068)), StringResourceReader.GetString(12103)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12154)), StringResourceReader.GetString(12199)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12270)), StringResourceReader.GetString(12313)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12354)), StringResourceReader.GetString(12373)))
            ' The label reads the index that an earlier group's children use as their first field.
            ' The text and the stored key come from separate arguments, so this shared index has
            ' no effect on matching.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(10075)), StringResourceReader.GetString(10125)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12436)), StringResourceReader.GetString(12463)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12520)), StringResourceReader.GetString(12567)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12616)), StringResourceReader.GetString(12655)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12696)), StringResourceReader.GetString(12725)))
            ' In this branch the admin-only entry directly follows this one. In the Else branch
            ' one extra unconditional entry sits between them, so the admin entry's position among
            ' its siblings differs by one.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(9611)), StringResourceReader.GetString(9664)))
            ' Admin-only entry. The Else branch guards the same entry with the same flag.
            If permisosAdmin Then
                permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(9987)), StringResourceReader.GetString(10030)))
            End If
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(9811)), StringResourceReader.GetString(9856)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(9903)), StringResourceReader.GetString(9944)))
            ' From this entry to the end of the group, the children are the same, in the same
            ' order, as the last entries of the Else branch. Only the second field differs.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12776)), StringResourceReader.GetString(12791)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12842)), StringResourceReader.GetString(12857)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12900)), StringResourceReader.GetString(12915)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(12950)), StringResourceReader.GetString(12999)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13056)), StringResourceReader.GetString(13101)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13166)), StringResourceReader.GetString(13205)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13242)), StringResourceReader.GetString(13277)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13308)), StringResourceReader.GetString(13343)))
            ' This third field is also used by a child of the opening group. The first and second
            ' fields differ, so the two are separate permissions.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(7652)), StringResourceReader.GetString(13374)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13389)), StringResourceReader.GetString(13434)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13499)), StringResourceReader.GetString(13542)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13605)), StringResourceReader.GetString(13646)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13685)), StringResourceReader.GetString(13728)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(13769)), StringResourceReader.GetString(13812)))
            ' This entry and the next three reuse the third fields of the opening group's first
            ' four children, in a different order. Each one still differs in its first and second
            ' fields, so none of them matches a row stored for the opening group.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(7062)), StringResourceReader.GetString(13839)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(6966)), StringResourceReader.GetString(13858)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(7158)), StringResourceReader.GetString(10966)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(6862)), StringResourceReader.GetString(13921)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(11647), StringResourceReader.GetString(5457)), StringResourceReader.GetString(13944)))
            ' Whichever branch runs, exactly one version of this group is added to trvPermisos, at
            ' the same place among the top-level nodes.
            trvPermisos.Nodes.Add(permisosSitio)
        Else
            ' This branch uses the same second argument as the other groups in the tree. It also
            ' adds several entries that the first branch omits.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(11670)), StringResourceReader.GetString(11693))
            ' The first four children follow the other branch in order and in third field, and
            ' differ only in the second field.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(1181)), StringResourceReader.GetString(11745)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(11808)), StringResourceReader.GetString(11849)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(11421)), StringResourceReader.GetString(11452)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(11888)), StringResourceReader.GetString(11931)))
            ' This entry exists only in this branch.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13963)), StringResourceReader.GetString(14008)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(11970)), StringResourceReader.GetString(12021)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12068)), StringResourceReader.GetString(12103)))
            ' This branch has five children that the other branch lacks, and this is the second of
            ' them. Leaving those five aside, and ignoring the second field, the other branch's
            ' list matches this one.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(14049)), StringResourceReader.GetString(14086)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12154)), StringResourceReader.GetString(12199)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(14139)), StringResourceReader.GetString(14186)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12270)), StringResourceReader.GetString(12313)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12354)), StringResourceReader.GetString(12373)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(10075)), StringResourceReader.GetString(10125)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12436)), StringResourceReader.GetString(12463)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12520)), StringResourceReader.GetString(12567)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12616)), StringResourceReader.GetString(12655)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12696)), StringResourceReader.GetString(12725)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(9611)), StringResourceReader.GetString(9664)))
            ' This entry is unconditional here. The first branch omits it, and the earlier group
            ' adds it only when its own database-kind test passes.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(9719)), StringResourceReader.GetString(9762)))
            ' As in the other branch, the flag decides only this one child; the rest of the group
            ' does not depend on it.
            If permisosAdmin Then
                permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(9987)), StringResourceReader.GetString(10030)))
            End If
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(9811)), StringResourceReader.GetString(9856)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(9903)), StringResourceReader.GetString(9944)))
            ' This is the last of the five entries found only in this branch. The children after
            ' it line up one to one with the end of the other branch's list.
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(14259)), StringResourceReader.GetString(14274)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12776)), StringResourceReader.GetString(12791)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12842)), StringResourceReader.GetString(12857)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12900)), StringResourceReader.GetString(12915)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(12950)), StringResourceReader.GetString(12999)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13056)), StringResourceReader.GetString(13101)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13166)), StringResourceReader.GetString(13205)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13242)), StringResourceReader.GetString(13277)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13308)), StringResourceReader.GetString(13343)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(7652)), StringResourceReader.GetString(13374)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13389)), StringResourceReader.GetString(13434)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13499)), StringResourceReader.GetString(13542)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13605)), StringResourceReader.GetString(13646)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13685)), StringResourceReader.GetString(13728)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(13769)), StringResourceReader.GetString(13812)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(7062)), StringResourceReader.GetString(13839)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(6966)), StringResourceReader.GetString(13858)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(7158)), StringResourceReader.GetString(10966)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(6862)), StringResourceReader.GetString(13921)))
            permisosSitio.Nodes.Add(CreatePermissionNode(New Permisos(StringResourceReader.GetString(11728), StringResourceReader.GetString(6732), StringResourceReader.GetString(5457)), StringResourceReader.GetString(13944)))
            ' The group is added at the same place as the other branch's group, right after the
            ' childless node above it, so the order of the top-level nodes does not depend on
            ' which branch ran.
            trvPermisos.Nodes.Add(permisosSitio)
        End If

        ' Another childless top-level node, always shown.
        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(14327)), StringResourceReader.GetString(14358))
        ' This node's Permisos shares its first and second fields with most of the top-level group
        ' nodes, so only the third field distinguishes it from them.
        trvPermisos.Nodes.Add(permisosSitio)

        ' Always shown, with no children.
        permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(14401)), StringResourceReader.GetString(14420))
        ' LoadPermissions checks a childless top-level node like this one directly. Its recursion
        ' into LoadNodePermissions follows only nodes that have more children than the stored
        ' threshold, so no deeper pass ever touches this node.
        trvPermisos.Nodes.Add(permisosSitio)

        ' The last conditional group, with its own pair of stored values and the same unsigned
        ' comparison as the earlier tests.
        If (CLng(Operators.CompareString(_databaseKind, StringResourceReader.GetString(5168), EmbeddedDataReader.ReadInt32(2756) <> 0)) And &HFFFFFFFFL) > (CLng(EmbeddedDataReader.ReadInt32(2760)) And &HFFFFFFFFL) Then
            ' The label reads the same index as a child label in the first database-kind group, so
            ' two nodes can show the same text while their Permisos differ in the first and third
            ' fields. Loading and saving match on the Permisos, not on the text.
            permisosSitio = CreatePermissionNode(New Permisos(StringResourceReader.GetString(6713), StringResourceReader.GetString(6732), StringResourceReader.GetString(14451)), StringResourceReader.GetString(7892))
            ' When the test passes, this is the final top-level node. When it fails, the tree ends
            ' with the childless node above, and nothing else in the method depends on which of
            ' the two happened.
            trvPermisos.Nodes.Add(permisosSitio)
        End If
    End Sub

End Class
