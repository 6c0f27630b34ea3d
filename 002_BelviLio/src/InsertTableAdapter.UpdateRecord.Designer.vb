Option Strict Off
Option Explicit On

Partial Public NotInheritable Class InsertTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Function UpdateRecord(ByVal column0 As String, ByVal column1 As String, ByVal column2 As String, ByVal column3 As String, ByVal column4 As String, ByVal column5 As String, ByVal column6 As String, ByVal column7 As String, ByVal column8 As String, ByVal column9 As String, ByVal column10 As String, ByVal column11 As String, ByVal column12 As String, ByVal column13 As String, ByVal column14 As String, ByVal column15 As String, ByVal column16 As String, ByVal column17 As String, ByVal column18 As String, ByVal column19 As String, ByVal column20 As String, ByVal column21 As String, ByVal column22 As String, ByVal column23 As String, ByVal column24 As String, ByVal column25 As String, ByVal column26 As String, ByVal column27 As String, ByVal column28 As String, ByVal column29 As String, ByVal column30 As String, ByVal column31 As String, ByVal column32 As String, ByVal column33 As String, ByVal column34 As String, ByVal column35 As String, ByVal column36 As String, ByVal column37 As Global.System.Nullable(Of Date), ByVal column38 As String, ByVal column39 As String, ByVal column40 As String, ByVal column41 As Global.System.Nullable(Of Decimal), ByVal column42 As String, ByVal column43 As String, ByVal column44 As Global.System.Nullable(Of Decimal), ByVal column45 As Decimal, ByVal column46 As String, ByVal column47 As String, ByVal column48 As Decimal, ByVal column49 As Decimal, ByVal column50 As Integer, ByVal column51 As String, ByVal column52 As String, ByVal column53 As Global.System.Nullable(Of Date), ByVal column54 As Global.System.Nullable(Of Decimal), ByVal column55 As Global.System.Nullable(Of Decimal), ByVal column56 As Global.System.Nullable(Of Decimal), ByVal column57 As Global.System.Nullable(Of Decimal), ByVal column58 As Global.System.Nullable(Of Decimal), ByVal column59 As Global.System.Nullable(Of Decimal), ByVal column60 As Global.System.Nullable(Of Decimal), ByVal column61 As Global.System.Nullable(Of Decimal), ByVal column62 As Global.System.Nullable(Of Decimal), ByVal column63 As Global.System.Nullable(Of Decimal), ByVal column64 As String, ByVal column65 As String, ByVal column66 As Global.System.Nullable(Of Date), ByVal column67 As Global.System.Nullable(Of Date), ByVal column68 As Global.System.Nullable(Of Integer), ByVal column69 As Global.System.Nullable(Of Integer), ByVal column70 As Global.System.Nullable(Of Integer), ByVal column71 As Global.System.Nullable(Of Integer), ByVal column72 As Global.System.Nullable(Of Integer), ByVal column73 As String, ByVal column74 As String, ByVal column75 As Global.System.Nullable(Of Decimal), ByVal column76 As String, ByVal column77 As Global.System.Nullable(Of Date), ByVal column78 As Global.System.Nullable(Of Decimal), ByVal column79 As Global.System.Nullable(Of Decimal), ByVal column80 As Global.System.Nullable(Of Decimal), ByVal column81 As Global.System.Nullable(Of Decimal), ByVal column82 As Global.System.Nullable(Of Decimal), ByVal column83 As Global.System.Nullable(Of Decimal), ByVal column84 As Global.System.Nullable(Of Decimal), ByVal column85 As Global.System.Nullable(Of Decimal), ByVal column86 As Global.System.Nullable(Of Decimal), ByVal column87 As Global.System.Nullable(Of Decimal), ByVal column88 As String, ByVal column89 As Global.System.Nullable(Of Date), ByVal column90 As Global.System.Nullable(Of Date), ByVal column91 As Global.System.Nullable(Of Integer), ByVal column92 As Global.System.Nullable(Of Integer), ByVal column93 As Global.System.Nullable(Of Integer), ByVal column94 As Global.System.Nullable(Of Integer), ByVal column95 As Global.System.Nullable(Of Integer), ByVal column96 As Global.System.Nullable(Of Decimal), ByVal column97 As Global.System.Nullable(Of Date), ByVal column98 As Global.System.Nullable(Of Date), ByVal column99 As Global.System.Nullable(Of Decimal), ByVal column100 As Global.System.Nullable(Of Date), ByVal column101 As Global.System.Nullable(Of Decimal), ByVal column102 As String, ByVal column103 As String, ByVal column104 As String, ByVal column105 As String, ByVal column106 As String, ByVal column107 As String, ByVal column108 As String, ByVal column109 As String, ByVal column110 As String, ByVal column111 As String, ByVal column112 As Global.System.Nullable(Of Date), ByVal column113 As Global.System.Nullable(Of Date), ByVal column114 As Global.System.Nullable(Of Date), ByVal column115 As Global.System.Nullable(Of Date), ByVal column116 As Global.System.Nullable(Of Date), ByVal column117 As Global.System.Nullable(Of Decimal), ByVal column118 As Global.System.Nullable(Of Decimal), ByVal column119 As Global.System.Nullable(Of Decimal), ByVal column120 As Global.System.Nullable(Of Decimal), ByVal column121 As Global.System.Nullable(Of Decimal), ByVal column122 As Global.System.Nullable(Of Date), ByVal column123 As String, ByVal column124 As Global.System.Nullable(Of Date), ByVal column125 As String, ByVal column126 As Decimal, ByVal column127 As Integer, ByVal column128 As String, ByVal column129 As String, ByVal column130 As String, ByVal column131 As String, ByVal column132 As String, ByVal column133 As Global.System.Nullable(Of Decimal), ByVal column134 As String, ByVal column135 As String, ByVal column136 As String, ByVal column137 As Global.System.Nullable(Of Date), ByVal column138 As String, ByVal column139 As Global.System.Nullable(Of Date), ByVal column140 As String, ByVal column141 As String, ByVal column142 As Global.System.Nullable(Of Date), ByVal column143 As String, ByVal column144 As String, ByVal column145 As String, ByVal column146 As String, ByVal column147 As Integer, ByVal column148 As Integer, ByVal column149 As Integer, ByVal column150 As Integer, ByVal column151 As Global.System.Nullable(Of Date), ByVal column152 As Global.System.Nullable(Of Date), ByVal column153 As Global.System.Nullable(Of Integer), ByVal column154 As String, ByVal column155 As Global.System.Nullable(Of Date), ByVal column156 As Global.System.Nullable(Of Date), ByVal column157 As Global.System.Nullable(Of Integer), ByVal column158 As String, ByVal column159 As Global.System.Nullable(Of Date), ByVal column160 As Global.System.Nullable(Of Integer), ByVal column161 As String, ByVal column162 As String, ByVal column163 As String, ByVal column164 As Global.System.Nullable(Of Date), ByVal column165 As Global.System.Nullable(Of Decimal), ByVal column166 As Global.System.Nullable(Of Decimal), ByVal column167 As String, ByVal column168 As String, ByVal column169 As Global.System.Nullable(Of Date), ByVal column170 As String, ByVal column171 As Global.System.Nullable(Of Long), ByVal column172 As String, ByVal column173 As Byte, ByVal column174 As String, ByVal column175 As Global.System.Nullable(Of Date), ByVal column176 As String, ByVal column177 As String, ByVal column178 As String, ByVal column179 As String, ByVal originalValue As Byte()) As Integer
        If (column0 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895088))
        Else
            Me.Adapter.UpdateCommand.Parameters(0).Value = CType(column0,String)
        End If
        If (column1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895091))
        Else
            Me.Adapter.UpdateCommand.Parameters(1).Value = CType(column1,String)
        End If
        If (column2 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(2).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(2).Value = CType(column2,String)
        End If
        If (column3 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(3).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(3).Value = CType(column3,String)
        End If
        If (column4 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(4).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(4).Value = CType(column4,String)
        End If
        If (column5 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(5).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(5).Value = CType(column5,String)
        End If
        If (column6 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(6).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(6).Value = CType(column6,String)
        End If
        If (column7 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(7).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(7).Value = CType(column7,String)
        End If
        If (column8 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895098))
        Else
            Me.Adapter.UpdateCommand.Parameters(8).Value = CType(column8,String)
        End If
        If (column9 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(9).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(9).Value = CType(column9,String)
        End If
        If (column10 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(10).Value = CType(column10,String)
        End If
        If (column11 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(11).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(11).Value = CType(column11,String)
        End If
        If (column12 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(12).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(12).Value = CType(column12,String)
        End If
        If (column13 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(13).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(13).Value = CType(column13,String)
        End If
        If (column14 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(14).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(14).Value = CType(column14,String)
        End If
        If (column15 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(15).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(15).Value = CType(column15,String)
        End If
        If (column16 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(16).Value = CType(column16,String)
        End If
        If (column17 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(17).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(17).Value = CType(column17,String)
        End If
        If (column18 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(18).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(18).Value = CType(column18,String)
        End If
        If (column19 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(19).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(19).Value = CType(column19,String)
        End If
        If (column20 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(20).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(20).Value = CType(column20,String)
        End If
        If (column21 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(21).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(21).Value = CType(column21,String)
        End If
        If (column22 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(22).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(22).Value = CType(column22,String)
        End If
        If (column23 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(23).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(23).Value = CType(column23,String)
        End If
        If (column24 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(24).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(24).Value = CType(column24,String)
        End If
        If (column25 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(25).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(25).Value = CType(column25,String)
        End If
        If (column26 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894861))
        Else
            Me.Adapter.UpdateCommand.Parameters(26).Value = CType(column26,String)
        End If
        If (column27 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894868))
        Else
            Me.Adapter.UpdateCommand.Parameters(27).Value = CType(column27,String)
        End If
        If (column28 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(28).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(28).Value = CType(column28,String)
        End If
        If (column29 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(29).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(29).Value = CType(column29,String)
        End If
        If (column30 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(30).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(30).Value = CType(column30,String)
        End If
        If (column31 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894887))
        Else
            Me.Adapter.UpdateCommand.Parameters(31).Value = CType(column31,String)
        End If
        If (column32 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(32).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(32).Value = CType(column32,String)
        End If
        If (column33 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(33).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(33).Value = CType(column33,String)
        End If
        If (column34 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(34).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(34).Value = CType(column34,String)
        End If
        If (column35 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(35).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(35).Value = CType(column35,String)
        End If
        If (column36 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(36).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(36).Value = CType(column36,String)
        End If
        If (column37.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(37).Value = CType(column37.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(37).Value = Global.System.DBNull.Value
        End If
        If (column38 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894894))
        Else
            Me.Adapter.UpdateCommand.Parameters(38).Value = CType(column38,String)
        End If
        If (column39 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894897))
        Else
            Me.Adapter.UpdateCommand.Parameters(39).Value = CType(column39,String)
        End If
        If (column40 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894920))
        Else
            Me.Adapter.UpdateCommand.Parameters(40).Value = CType(column40,String)
        End If
        If (column41.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(41).Value = CType(column41.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(41).Value = Global.System.DBNull.Value
        End If
        If (column42 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(42).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(42).Value = CType(column42,String)
        End If
        If (column43 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894923))
        Else
            Me.Adapter.UpdateCommand.Parameters(43).Value = CType(column43,String)
        End If
        If (column44.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(44).Value = CType(column44.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(44).Value = Global.System.DBNull.Value
        End If
        Me.Adapter.UpdateCommand.Parameters(45).Value = CType(column45,Decimal)
        If (column46 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894930))
        Else
            Me.Adapter.UpdateCommand.Parameters(46).Value = CType(column46,String)
        End If
        If (column47 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(47).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(47).Value = CType(column47,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(48).Value = CType(column48,Decimal)
        Me.Adapter.UpdateCommand.Parameters(49).Value = CType(column49,Decimal)
        Me.Adapter.UpdateCommand.Parameters(50).Value = CType(column50,Integer)
        If (column51 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894949))
        Else
            Me.Adapter.UpdateCommand.Parameters(51).Value = CType(column51,String)
        End If
        If (column52 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894956))
        Else
            Me.Adapter.UpdateCommand.Parameters(52).Value = CType(column52,String)
        End If
        If (column53.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(53).Value = CType(column53.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(53).Value = Global.System.DBNull.Value
        End If
        If (column54.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(54).Value = CType(column54.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(54).Value = Global.System.DBNull.Value
        End If
        If (column55.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(55).Value = CType(column55.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(55).Value = Global.System.DBNull.Value
        End If
        If (column56.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(56).Value = CType(column56.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(56).Value = Global.System.DBNull.Value
        End If
        If (column57.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(57).Value = CType(column57.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(57).Value = Global.System.DBNull.Value
        End If
        If (column58.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(58).Value = CType(column58.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(58).Value = Global.System.DBNull.Value
        End If
        If (column59.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(59).Value = CType(column59.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(59).Value = Global.System.DBNull.Value
        End If
        If (column60.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(60).Value = CType(column60.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(60).Value = Global.System.DBNull.Value
        End If
        If (column61.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(61).Value = CType(column61.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(61).Value = Global.System.DBNull.Value
        End If
        If (column62.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(62).Value = CType(column62.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(62).Value = Global.System.DBNull.Value
        End If
        If (column63.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(63).Value = CType(column63.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(63).Value = Global.System.DBNull.Value
        End If
        If (column64 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302894975))
        Else
            Me.Adapter.UpdateCommand.Parameters(64).Value = CType(column64,String)
        End If
        If (column65 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895238))
        Else
            Me.Adapter.UpdateCommand.Parameters(65).Value = CType(column65,String)
        End If
        If (column66.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(66).Value = CType(column66.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(66).Value = Global.System.DBNull.Value
        End If
        If (column67.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(67).Value = CType(column67.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(67).Value = Global.System.DBNull.Value
        End If
        If (column68.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(68).Value = CType(column68.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(68).Value = Global.System.DBNull.Value
        End If
        If (column69.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(69).Value = CType(column69.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(69).Value = Global.System.DBNull.Value
        End If
        If (column70.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(70).Value = CType(column70.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(70).Value = Global.System.DBNull.Value
        End If
        If (column71.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(71).Value = CType(column71.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(71).Value = Global.System.DBNull.Value
        End If
        If (column72.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(72).Value = CType(column72.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(72).Value = Global.System.DBNull.Value
        End If
        If (column73 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(73).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(73).Value = CType(column73,String)
        End If
        If (column74 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895241))
        Else
            Me.Adapter.UpdateCommand.Parameters(74).Value = CType(column74,String)
        End If
        If (column75.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(75).Value = CType(column75.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(75).Value = Global.System.DBNull.Value
        End If
        If (column76 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895264))
        Else
            Me.Adapter.UpdateCommand.Parameters(76).Value = CType(column76,String)
        End If
        If (column77.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(77).Value = CType(column77.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(77).Value = Global.System.DBNull.Value
        End If
        If (column78.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(78).Value = CType(column78.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(78).Value = Global.System.DBNull.Value
        End If
        If (column79.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(79).Value = CType(column79.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(79).Value = Global.System.DBNull.Value
        End If
        If (column80.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(80).Value = CType(column80.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(80).Value = Global.System.DBNull.Value
        End If
        If (column81.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(81).Value = CType(column81.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(81).Value = Global.System.DBNull.Value
        End If
        If (column82.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(82).Value = CType(column82.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(82).Value = Global.System.DBNull.Value
        End If
        If (column83.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(83).Value = CType(column83.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(83).Value = Global.System.DBNull.Value
        End If
        If (column84.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(84).Value = CType(column84.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(84).Value = Global.System.DBNull.Value
        End If
        If (column85.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(85).Value = CType(column85.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(85).Value = Global.System.DBNull.Value
        End If
        If (column86.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(86).Value = CType(column86.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(86).Value = Global.System.DBNull.Value
        End If
        If (column87.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(87).Value = CType(column87.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(87).Value = Global.System.DBNull.Value
        End If
        If (column88 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895267))
        Else
            Me.Adapter.UpdateCommand.Parameters(88).Value = CType(column88,String)
        End If
        If (column89.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(89).Value = CType(column89.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(89).Value = Global.System.DBNull.Value
        End If
        If (column90.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(90).Value = CType(column90.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(90).Value = Global.System.DBNull.Value
        End If
        If (column91.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(91).Value = CType(column91.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(91).Value = Global.System.DBNull.Value
        End If
        If (column92.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(92).Value = CType(column92.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(92).Value = Global.System.DBNull.Value
        End If
        If (column93.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(93).Value = CType(column93.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(93).Value = Global.System.DBNull.Value
        End If
        If (column94.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(94).Value = CType(column94.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(94).Value = Global.System.DBNull.Value
        End If
        If (column95.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(95).Value = CType(column95.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(95).Value = Global.System.DBNull.Value
        End If
        If (column96.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(96).Value = CType(column96.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(96).Value = Global.System.DBNull.Value
        End If
        If (column97.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(97).Value = CType(column97.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(97).Value = Global.System.DBNull.Value
        End If
        If (column98.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(98).Value = CType(column98.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(98).Value = Global.System.DBNull.Value
        End If
        If (column99.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(99).Value = CType(column99.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(99).Value = Global.System.DBNull.Value
        End If
        If (column100.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(100).Value = CType(column100.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(100).Value = Global.System.DBNull.Value
        End If
        If (column101.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(101).Value = CType(column101.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(101).Value = Global.System.DBNull.Value
        End If
        If (column102 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(102).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(102).Value = CType(column102,String)
        End If
        If (column103 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(103).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(103).Value = CType(column103,String)
        End If
        If (column104 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(104).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(104).Value = CType(column104,String)
        End If
        If (column105 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(105).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(105).Value = CType(column105,String)
        End If
        If (column106 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(106).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(106).Value = CType(column106,String)
        End If
        If (column107 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(107).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(107).Value = CType(column107,String)
        End If
        If (column108 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(108).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(108).Value = CType(column108,String)
        End If
        If (column109 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(109).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(109).Value = CType(column109,String)
        End If
        If (column110 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(110).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(110).Value = CType(column110,String)
        End If
        If (column111 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(111).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(111).Value = CType(column111,String)
        End If
        If (column112.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(112).Value = CType(column112.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(112).Value = Global.System.DBNull.Value
        End If
        If (column113.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(113).Value = CType(column113.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(113).Value = Global.System.DBNull.Value
        End If
        If (column114.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(114).Value = CType(column114.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(114).Value = Global.System.DBNull.Value
        End If
        If (column115.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(115).Value = CType(column115.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(115).Value = Global.System.DBNull.Value
        End If
        If (column116.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(116).Value = CType(column116.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(116).Value = Global.System.DBNull.Value
        End If
        If (column117.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(117).Value = CType(column117.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(117).Value = Global.System.DBNull.Value
        End If
        If (column118.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(118).Value = CType(column118.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(118).Value = Global.System.DBNull.Value
        End If
        If (column119.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(119).Value = CType(column119.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(119).Value = Global.System.DBNull.Value
        End If
        If (column120.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(120).Value = CType(column120.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(120).Value = Global.System.DBNull.Value
        End If
        If (column121.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(121).Value = CType(column121.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(121).Value = Global.System.DBNull.Value
        End If
        If (column122.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(122).Value = CType(column122.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(122).Value = Global.System.DBNull.Value
        End If
        If (column123 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(123).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(123).Value = CType(column123,String)
        End If
        If (column124.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(124).Value = CType(column124.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(124).Value = Global.System.DBNull.Value
        End If
        If (column125 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895274))
        Else
            Me.Adapter.UpdateCommand.Parameters(125).Value = CType(column125,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(126).Value = CType(column126,Decimal)
        Me.Adapter.UpdateCommand.Parameters(127).Value = CType(column127,Integer)
        If (column128 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895293))
        Else
            Me.Adapter.UpdateCommand.Parameters(128).Value = CType(column128,String)
        End If
        If (column129 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895300))
        Else
            Me.Adapter.UpdateCommand.Parameters(129).Value = CType(column129,String)
        End If
        If (column130 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895319))
        Else
            Me.Adapter.UpdateCommand.Parameters(130).Value = CType(column130,String)
        End If
        If (column131 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(131).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(131).Value = CType(column131,String)
        End If
        If (column132 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(132).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(132).Value = CType(column132,String)
        End If
        If (column133.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(133).Value = CType(column133.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(133).Value = Global.System.DBNull.Value
        End If
        If (column134 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(134).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(134).Value = CType(column134,String)
        End If
        If (column135 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895326))
        Else
            Me.Adapter.UpdateCommand.Parameters(135).Value = CType(column135,String)
        End If
        If (column136 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895329))
        Else
            Me.Adapter.UpdateCommand.Parameters(136).Value = CType(column136,String)
        End If
        If (column137.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(137).Value = CType(column137.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(137).Value = Global.System.DBNull.Value
        End If
        If (column138 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895352))
        Else
            Me.Adapter.UpdateCommand.Parameters(138).Value = CType(column138,String)
        End If
        If (column139.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(139).Value = CType(column139.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(139).Value = Global.System.DBNull.Value
        End If
        If (column140 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895355))
        Else
            Me.Adapter.UpdateCommand.Parameters(140).Value = CType(column140,String)
        End If
        If (column141 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(141).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(141).Value = CType(column141,String)
        End If
        If (column142.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(142).Value = CType(column142.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(142).Value = Global.System.DBNull.Value
        End If
        If (column143 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895106))
        Else
            Me.Adapter.UpdateCommand.Parameters(143).Value = CType(column143,String)
        End If
        If (column144 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(144).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(144).Value = CType(column144,String)
        End If
        If (column145 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895125))
        Else
            Me.Adapter.UpdateCommand.Parameters(145).Value = CType(column145,String)
        End If
        If (column146 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(146).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(146).Value = CType(column146,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(147).Value = CType(column147,Integer)
        Me.Adapter.UpdateCommand.Parameters(148).Value = CType(column148,Integer)
        Me.Adapter.UpdateCommand.Parameters(149).Value = CType(column149,Integer)
        Me.Adapter.UpdateCommand.Parameters(150).Value = CType(column150,Integer)
        If (column151.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(151).Value = CType(column151.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(151).Value = Global.System.DBNull.Value
        End If
        If (column152.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(152).Value = CType(column152.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(152).Value = Global.System.DBNull.Value
        End If
        If (column153.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(153).Value = CType(column153.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(153).Value = Global.System.DBNull.Value
        End If
        If (column154 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(154).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(154).Value = CType(column154,String)
        End If
        If (column155.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(155).Value = CType(column155.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(155).Value = Global.System.DBNull.Value
        End If
        If (column156.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(156).Value = CType(column156.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(156).Value = Global.System.DBNull.Value
        End If
        If (column157.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(157).Value = CType(column157.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(157).Value = Global.System.DBNull.Value
        End If
        If (column158 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(158).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(158).Value = CType(column158,String)
        End If
        If (column159.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(159).Value = CType(column159.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(159).Value = Global.System.DBNull.Value
        End If
        If (column160.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(160).Value = CType(column160.Value,Integer)
        Else
            Me.Adapter.UpdateCommand.Parameters(160).Value = Global.System.DBNull.Value
        End If
        If (column161 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(161).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(161).Value = CType(column161,String)
        End If
        If (column162 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(162).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(162).Value = CType(column162,String)
        End If
        If (column163 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(163).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(163).Value = CType(column163,String)
        End If
        If (column164.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(164).Value = CType(column164.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(164).Value = Global.System.DBNull.Value
        End If
        If (column165.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(165).Value = CType(column165.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(165).Value = Global.System.DBNull.Value
        End If
        If (column166.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(166).Value = CType(column166.Value,Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(166).Value = Global.System.DBNull.Value
        End If
        If (column167 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(167).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(167).Value = CType(column167,String)
        End If
        If (column168 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895132))
        Else
            Me.Adapter.UpdateCommand.Parameters(168).Value = CType(column168,String)
        End If
        If (column169.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(169).Value = CType(column169.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(169).Value = Global.System.DBNull.Value
        End If
        If (column170 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895151))
        Else
            Me.Adapter.UpdateCommand.Parameters(170).Value = CType(column170,String)
        End If
        If (column171.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(171).Value = CType(column171.Value,Long)
        Else
            Me.Adapter.UpdateCommand.Parameters(171).Value = Global.System.DBNull.Value
        End If
        If (column172 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895158))
        Else
            Me.Adapter.UpdateCommand.Parameters(172).Value = CType(column172,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(173).Value = CType(column173,Byte)
        If (column174 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895161))
        Else
            Me.Adapter.UpdateCommand.Parameters(174).Value = CType(column174,String)
        End If
        If (column175.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(175).Value = CType(column175.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(175).Value = Global.System.DBNull.Value
        End If
        If (column176 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895184))
        Else
            Me.Adapter.UpdateCommand.Parameters(176).Value = CType(column176,String)
        End If
        If (column177 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(177).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(177).Value = CType(column177,String)
        End If
        If (column178 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(178).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(178).Value = CType(column178,String)
        End If
        If (column179 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302895187))
        Else
            Me.Adapter.UpdateCommand.Parameters(179).Value = CType(column179,String)
        End If
        If (originalValue Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(180).Value = CType(1,Object)
            Me.Adapter.UpdateCommand.Parameters(181).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(180).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(181).Value = CType(originalValue,Byte())
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
        If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.UpdateCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.UpdateCommand.Connection.Close
            End If
        End Try
    End Function
End Class
