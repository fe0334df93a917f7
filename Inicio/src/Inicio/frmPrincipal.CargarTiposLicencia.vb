' Fills a license-type grid on the main form with a fixed list of four-cell rows, all of whose
' text comes from StringTable.ReadEncodedString by integer index rather than from literals. The
' single method first matches the look of a second grid to a frame's back color and may relabel
' two text columns. It then appends rows in a fixed order, with two extra rows included only when
' the form's _currentCode matches one of two table entries. No data source is bound; the grid's
' contents are exactly the rows appended here, in the order written.
Imports System.IO.Ports
Imports System.Net.Mail
Imports NivelesAcceso
Imports PermisosEmpleado
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipal
  Inherits Form


  ''' <summary>
  ''' Appends rows without clearing the grid first, so a second call adds a second copy of every
  ''' row; the bold styling below also assumes the grid was empty on entry. When the grid starts
  ''' empty, it ends with 55 rows, or 57 when the _currentCode check passes.
  ''' </summary>
  Private Sub LoadLicenseTypeRows()
    ' Copies the frame's back color so the empty area of DataGridView1 blends with the frame
    ' instead of showing the grid's own default background.
    Me.DataGridView1.BackgroundColor = Me.frTipoLicencia.BackColor

    ' Only the first table entry is upper-cased, while Contains compares ordinally and
    ' case-sensitively, so the test passes only if entry 2756 occurs in the upper-cased form of
    ' entry 2683 exactly as stored. When it fails, the two column headers keep whatever text they
    ' already had.
    If UCase(StringTable.ReadEncodedString(2683)).Contains(StringTable.ReadEncodedString(2756)) Then
      ' Only the HeaderText of these two columns changes; their widths, order and cell values are
      ' left as they are.
      Me.DataGridViewTextBoxColumn3.HeaderText = StringTable.ReadEncodedString(3574)
      Me.DataGridViewTextBoxColumn4.HeaderText = StringTable.ReadEncodedString(3583)
    End If

    ' Each row is one array of four strings, filled into the grid's columns in order. The first
    ' cell comes from a table entry used once in this method, while cells two to four draw from a
    ' small shared set of entries (such as 3633, 3956 and 4037), so many rows repeat the same text
    ' in those columns.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(3592), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3656), StringTable.ReadEncodedString(3656)
    })
    ' Rows(0) is the first row of the whole grid, so this styles the row just added only if the
    ' grid had no rows before the call. A row's DefaultCellStyle overrides the grid-wide default
    ' for every cell in that row, giving it an 11-point bold font whose family name is table entry
    ' 139.
    Me.gridTiposLicencia.Rows(0).DefaultCellStyle.Font = New Font(StringTable.ReadEncodedString(139), 11, FontStyle.Bold)

    ' In every row except this one, the third and fourth cells come from the same table entry.
    ' Here the second and third cells share entry 3633 and the fourth differs.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(3679), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3656)
    })
    ' Builds a separate Font object in the same way as the first row, so the first two rows are
    ' the only ones styled differently. Every row added after this point keeps the grid's default
    ' font.
    Me.gridTiposLicencia.Rows(1).DefaultCellStyle.Font = New Font(StringTable.ReadEncodedString(139), 11, FontStyle.Bold)

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(3722), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3656), StringTable.ReadEncodedString(3656)
    })


    ' The only row whose last three cells all come from entry 3896, which is used nowhere else in
    ' the method.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(3799), StringTable.ReadEncodedString(3896), StringTable.ReadEncodedString(3896), StringTable.ReadEncodedString(3896)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(3899), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(3973), StringTable.ReadEncodedString(3996), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4058), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4099), StringTable.ReadEncodedString(4116), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4155), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4190), StringTable.ReadEncodedString(4209), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4250), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4287), StringTable.ReadEncodedString(4306), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4343), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4380), StringTable.ReadEncodedString(4399), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4440), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4477), StringTable.ReadEncodedString(4496), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4535), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4572), StringTable.ReadEncodedString(4601), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4650), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4697), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4734), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    ' Starting here, some rows use entry 3956 for all three trailing cells rather than pairing it
    ' with 3633 in the second cell.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4771), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4784), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    ' Three rows in a row (here, 136 and 140) use the pattern of a unique second cell followed by
    ' 4037 twice, breaking the alternation seen earlier.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4815), StringTable.ReadEncodedString(4842), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4891), StringTable.ReadEncodedString(4916), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(4975), StringTable.ReadEncodedString(4994), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5047), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5110), StringTable.ReadEncodedString(5127), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5178), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5223), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    ' LCase is applied only to _currentCode, so the match is case-insensitive for that field but
    ' relies on entries 5278 and 5287 being stored as the lower-case text. Or evaluates both
    ' comparisons, which matters only if LCase is passed a value it cannot convert; a Nothing
    ' _currentCode lowercases to an empty string and is simply compared.
    If LCase(_currentCode) = StringTable.ReadEncodedString(5278) Or LCase(_currentCode) = StringTable.ReadEncodedString(5287) Then
      Me.gridTiposLicencia.Rows.Add({
       StringTable.ReadEncodedString(5298), StringTable.ReadEncodedString(5313), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
      })
      Me.gridTiposLicencia.Rows.Add({
       StringTable.ReadEncodedString(5364), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
      })
    End If

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5407), StringTable.ReadEncodedString(5454), StringTable.ReadEncodedString(4037), StringTable.ReadEncodedString(4037)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5513), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5550), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5589), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5630), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5671), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5742), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5789), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    ' Begins a block of four consecutive rows whose three trailing cells all come from entry 3956.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5810), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5831), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5890), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5933), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    ' The only row whose second cell is entry 5983; unlike the 4037 pattern elsewhere, its third
    ' and fourth cells are 3956.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(5970), StringTable.ReadEncodedString(5983), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6006), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6031), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    ' Rows from here to the end mix the 3633 and all-3956 patterns. Their relative order is fixed
    ' by the order of these calls and is never sorted here.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6066), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6149), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6212), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6261), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })


    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6298), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6333), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6434), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6473), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6514), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })

    ' The final row; when the grid started empty, it ends at index 54, or at 56 when the two
    ' conditional rows were added.
    Me.gridTiposLicencia.Rows.Add({
     StringTable.ReadEncodedString(6551), StringTable.ReadEncodedString(3633), StringTable.ReadEncodedString(3956), StringTable.ReadEncodedString(3956)
    })
  End Sub

End Class
End Namespace
