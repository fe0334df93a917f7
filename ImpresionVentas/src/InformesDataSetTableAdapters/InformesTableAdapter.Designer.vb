Namespace InformesDataSetTableAdapters
    
    Partial Public Class InformesTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert( _
                    ByVal Texto1 As String,  _
                    ByVal Texto2 As String,  _
                    ByVal Texto3 As String,  _
                    ByVal Texto4 As String,  _
                    ByVal Texto5 As String,  _
                    ByVal Texto6 As String,  _
                    ByVal Texto7 As String,  _
                    ByVal Texto8 As String,  _
                    ByVal Texto9 As String,  _
                    ByVal Texto10 As String,  _
                    ByVal Texto11 As String,  _
                    ByVal Texto12 As String,  _
                    ByVal Texto13 As String,  _
                    ByVal Texto14 As String,  _
                    ByVal Texto15 As String,  _
                    ByVal Texto16 As String,  _
                    ByVal Texto17 As String,  _
                    ByVal Texto18 As String,  _
                    ByVal Texto19 As String,  _
                    ByVal Texto20 As String,  _
                    ByVal Numerico1 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico2 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico3 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico4 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico5 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico6 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico7 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico8 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico9 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico10 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico11 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico12 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico13 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico14 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico15 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico16 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico17 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico18 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico19 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico20 As Global.System.Nullable(Of Double),  _
                    ByVal Memo1 As String,  _
                    ByVal Fecha1 As Global.System.Nullable(Of Date),  _
                    ByVal Fecha2 As Global.System.Nullable(Of Date),  _
                    ByVal Fecha3 As Global.System.Nullable(Of Date),  _
                    ByVal Fecha4 As Global.System.Nullable(Of Date),  _
                    ByVal Fecha5 As Global.System.Nullable(Of Date),  _
                    ByVal Numerico21 As Global.System.Nullable(Of Double),  _
                    ByVal Numerico22 As Global.System.Nullable(Of Double),  _
                    ByVal Texto21 As String,  _
                    ByVal Texto22 As String,  _
                    ByVal Texto23 As String,  _
                    ByVal Texto24 As String,  _
                    ByVal Texto25 As String,  _
                    ByVal Texto26 As String,  _
                    ByVal Texto27 As String,  _
                    ByVal Texto28 As String,  _
                    ByVal Texto29 As String,  _
                    ByVal Texto30 As String,  _
                    ByVal Texto31 As String,  _
                    ByVal Texto32 As String,  _
                    ByVal Texto33 As String,  _
                    ByVal Texto34 As String,  _
                    ByVal Texto35 As String,  _
                    ByVal Memo2 As String,  _
                    ByVal Memo3 As String,  _
                    ByVal Memo4 As String,  _
                    ByVal Memo5 As String,  _
                    ByVal Entero1 As Global.System.Nullable(Of Double),  _
                    ByVal Entero2 As Global.System.Nullable(Of Double),  _
                    ByVal Entero3 As Global.System.Nullable(Of Double),  _
                    ByVal Doble1 As Global.System.Nullable(Of Double),  _
                    ByVal Doble2 As Global.System.Nullable(Of Double),  _
                    ByVal texto36 As String,  _
                    ByVal texto37 As String,  _
                    ByVal texto38 As String,  _
                    ByVal texto39 As String,  _
                    ByVal texto40 As String,  _
                    ByVal texto41 As String,  _
                    ByVal texto42 As String,  _
                    ByVal texto43 As String,  _
                    ByVal texto44 As String,  _
                    ByVal texto45 As String,  _
                    ByVal Texto46 As String,  _
                    ByVal Texto47 As String,  _
                    ByVal Texto48 As String,  _
                    ByVal Texto49 As String,  _
                    ByVal Texto50 As String,  _
                    ByVal Texto51 As String,  _
                    ByVal Texto52 As String,  _
                    ByVal Texto53 As String,  _
                    ByVal Texto54 As String,  _
                    ByVal Texto55 As String,  _
                    ByVal Texto56 As String,  _
                    ByVal Texto57 As String,  _
                    ByVal Texto58 As String,  _
                    ByVal Texto59 As String,  _
                    ByVal Texto60 As String,  _
                    ByVal Texto61 As String,  _
                    ByVal Texto62 As String,  _
                    ByVal Texto63 As String,  _
                    ByVal Texto64 As String,  _
                    ByVal Texto65 As String,  _
                    ByVal Texto66 As String,  _
                    ByVal Texto67 As String,  _
                    ByVal Texto68 As String,  _
                    ByVal Texto69 As String,  _
                    ByVal Texto70 As String,  _
                    ByVal Texto71 As String,  _
                    ByVal Texto72 As String,  _
                    ByVal Texto73 As String,  _
                    ByVal Texto74 As String,  _
                    ByVal Texto75 As String) As Integer
            If (Texto1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(Texto1,String)
            End If
            If (Texto2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(Texto2,String)
            End If
            If (Texto3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(Texto3,String)
            End If
            If (Texto4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(Texto4,String)
            End If
            If (Texto5 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(Texto5,String)
            End If
            If (Texto6 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(Texto6,String)
            End If
            If (Texto7 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(Texto7,String)
            End If
            If (Texto8 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(Texto8,String)
            End If
            If (Texto9 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(Texto9,String)
            End If
            If (Texto10 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(Texto10,String)
            End If
            If (Texto11 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(Texto11,String)
            End If
            If (Texto12 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(Texto12,String)
            End If
            If (Texto13 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(Texto13,String)
            End If
            If (Texto14 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(Texto14,String)
            End If
            If (Texto15 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(Texto15,String)
            End If
            If (Texto16 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(Texto16,String)
            End If
            If (Texto17 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(Texto17,String)
            End If
            If (Texto18 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(Texto18,String)
            End If
            If (Texto19 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(Texto19,String)
            End If
            If (Texto20 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(Texto20,String)
            End If
            If (Numerico1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(Numerico1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            End If
            If (Numerico2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(Numerico2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            End If
            If (Numerico3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(Numerico3.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            End If
            If (Numerico4.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(Numerico4.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            End If
            If (Numerico5.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(Numerico5.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            End If
            If (Numerico6.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(Numerico6.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (Numerico7.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(Numerico7.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            End If
            If (Numerico8.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(Numerico8.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            End If
            If (Numerico9.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(Numerico9.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            End If
            If (Numerico10.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(Numerico10.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            End If
            If (Numerico11.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(Numerico11.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            End If
            If (Numerico12.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(Numerico12.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            End If
            If (Numerico13.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(Numerico13.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            End If
            If (Numerico14.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(Numerico14.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            End If
            If (Numerico15.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(Numerico15.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            End If
            If (Numerico16.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(Numerico16.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            End If
            If (Numerico17.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(Numerico17.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            End If
            If (Numerico18.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(Numerico18.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            End If
            If (Numerico19.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(Numerico19.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (Numerico20.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(Numerico20.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            End If
            If (Memo1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(Memo1,String)
            End If
            If (Fecha1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(Fecha1.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            End If
            If (Fecha2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(Fecha2.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (Fecha3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(Fecha3.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            End If
            If (Fecha4.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(Fecha4.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            End If
            If (Fecha5.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(Fecha5.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            End If
            If (Numerico21.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(Numerico21.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (Numerico22.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(Numerico22.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            If (Texto21 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(Texto21,String)
            End If
            If (Texto22 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(Texto22,String)
            End If
            If (Texto23 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(Texto23,String)
            End If
            If (Texto24 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(Texto24,String)
            End If
            If (Texto25 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(Texto25,String)
            End If
            If (Texto26 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(Texto26,String)
            End If
            If (Texto27 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(Texto27,String)
            End If
            If (Texto28 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(Texto28,String)
            End If
            If (Texto29 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(Texto29,String)
            End If
            If (Texto30 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(Texto30,String)
            End If
            If (Texto31 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(Texto31,String)
            End If
            If (Texto32 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(Texto32,String)
            End If
            If (Texto33 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(Texto33,String)
            End If
            If (Texto34 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(Texto34,String)
            End If
            If (Texto35 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(Texto35,String)
            End If
            If (Memo2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(Memo2,String)
            End If
            If (Memo3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(Memo3,String)
            End If
            If (Memo4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(Memo4,String)
            End If
            If (Memo5 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(66).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(66).Value = CType(Memo5,String)
            End If
            If (Entero1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(67).Value = CType(Entero1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(67).Value = Global.System.DBNull.Value
            End If
            If (Entero2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(68).Value = CType(Entero2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(68).Value = Global.System.DBNull.Value
            End If
            If (Entero3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(69).Value = CType(Entero3.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(69).Value = Global.System.DBNull.Value
            End If
            If (Doble1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(70).Value = CType(Doble1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(70).Value = Global.System.DBNull.Value
            End If
            If (Doble2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(71).Value = CType(Doble2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(71).Value = Global.System.DBNull.Value
            End If
            If (texto36 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(72).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(72).Value = CType(texto36,String)
            End If
            If (texto37 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(73).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(73).Value = CType(texto37,String)
            End If
            If (texto38 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(74).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(74).Value = CType(texto38,String)
            End If
            If (texto39 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(75).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(75).Value = CType(texto39,String)
            End If
            If (texto40 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(76).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(76).Value = CType(texto40,String)
            End If
            If (texto41 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(77).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(77).Value = CType(texto41,String)
            End If
            If (texto42 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(78).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(78).Value = CType(texto42,String)
            End If
            If (texto43 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(79).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(79).Value = CType(texto43,String)
            End If
            If (texto44 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(80).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(80).Value = CType(texto44,String)
            End If
            If (texto45 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(81).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(81).Value = CType(texto45,String)
            End If
            If (Texto46 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(82).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(82).Value = CType(Texto46,String)
            End If
            If (Texto47 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(83).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(83).Value = CType(Texto47,String)
            End If
            If (Texto48 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(84).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(84).Value = CType(Texto48,String)
            End If
            If (Texto49 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(85).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(85).Value = CType(Texto49,String)
            End If
            If (Texto50 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(86).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(86).Value = CType(Texto50,String)
            End If
            If (Texto51 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(87).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(87).Value = CType(Texto51,String)
            End If
            If (Texto52 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(88).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(88).Value = CType(Texto52,String)
            End If
            If (Texto53 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(89).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(89).Value = CType(Texto53,String)
            End If
            If (Texto54 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(90).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(90).Value = CType(Texto54,String)
            End If
            If (Texto55 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(91).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(91).Value = CType(Texto55,String)
            End If
            If (Texto56 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(92).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(92).Value = CType(Texto56,String)
            End If
            If (Texto57 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(93).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(93).Value = CType(Texto57,String)
            End If
            If (Texto58 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(94).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(94).Value = CType(Texto58,String)
            End If
            If (Texto59 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(95).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(95).Value = CType(Texto59,String)
            End If
            If (Texto60 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(96).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(96).Value = CType(Texto60,String)
            End If
            If (Texto61 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(97).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(97).Value = CType(Texto61,String)
            End If
            If (Texto62 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(98).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(98).Value = CType(Texto62,String)
            End If
            If (Texto63 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(99).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(99).Value = CType(Texto63,String)
            End If
            If (Texto64 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(100).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(100).Value = CType(Texto64,String)
            End If
            If (Texto65 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(101).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(101).Value = CType(Texto65,String)
            End If
            If (Texto66 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(102).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(102).Value = CType(Texto66,String)
            End If
            If (Texto67 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(103).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(103).Value = CType(Texto67,String)
            End If
            If (Texto68 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(104).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(104).Value = CType(Texto68,String)
            End If
            If (Texto69 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(105).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(105).Value = CType(Texto69,String)
            End If
            If (Texto70 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(106).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(106).Value = CType(Texto70,String)
            End If
            If (Texto71 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(107).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(107).Value = CType(Texto71,String)
            End If
            If (Texto72 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(108).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(108).Value = CType(Texto72,String)
            End If
            If (Texto73 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(109).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(109).Value = CType(Texto73,String)
            End If
            If (Texto74 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(110).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(110).Value = CType(Texto74,String)
            End If
            If (Texto75 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(111).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(111).Value = CType(Texto75,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
    End Class
    
End Namespace
