Partial Public Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SetupDataTable
        Inherits Global.System.Data.TypedTableBase(Of SetupRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitColumns()
            Me.SetupColumn01 = New Global.System.Data.DataColumn(StringLookup.xm(1624737647), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn01)
            Me.SetupColumn02 = New Global.System.Data.DataColumn(StringLookup.xm(1624737629), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn02)
            Me.SetupColumn03 = New Global.System.Data.DataColumn(StringLookup.xm(1624737586), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn03)
            Me.SetupColumn04 = New Global.System.Data.DataColumn(StringLookup.xm(1624737558), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn04)
            Me.SetupColumn05 = New Global.System.Data.DataColumn(StringLookup.xm(1624737543), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn05)
            Me.SetupColumn06 = New Global.System.Data.DataColumn(StringLookup.xm(1624737780), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn06)
            Me.SetupColumn07 = New Global.System.Data.DataColumn(StringLookup.xm(1624737767), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn07)
            Me.SetupColumn08 = New Global.System.Data.DataColumn(StringLookup.xm(1624737738), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn08)
            Me.SetupColumn09 = New Global.System.Data.DataColumn(StringLookup.xm(1624737383), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn09)
            Me.SetupColumn10 = New Global.System.Data.DataColumn(StringLookup.xm(1624737364), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn10)
            Me.SetupColumn11 = New Global.System.Data.DataColumn(StringLookup.xm(1624737337), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn11)
            Me.SetupColumn12 = New Global.System.Data.DataColumn(StringLookup.xm(1624737319), GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn12)
            Me.SetupColumn13 = New Global.System.Data.DataColumn(StringLookup.xm(1624737288), GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn13)
            Me.SetupColumn14 = New Global.System.Data.DataColumn(StringLookup.xm(1624737514), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn14)
            Me.SetupColumn15 = New Global.System.Data.DataColumn(StringLookup.xm(1624737502), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn15)
            Me.SetupColumn16 = New Global.System.Data.DataColumn(StringLookup.xm(1624737484), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn16)
            Me.SetupColumn17 = New Global.System.Data.DataColumn(StringLookup.xm(1624737469), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn17)
            Me.SetupColumn18 = New Global.System.Data.DataColumn(StringLookup.xm(1624737453), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn18)
            Me.SetupColumn19 = New Global.System.Data.DataColumn(StringLookup.xm(1624737436), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn19)
            Me.SetupColumn20 = New Global.System.Data.DataColumn(StringLookup.xm(1624737410), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn20)
            Me.SetupColumn21 = New Global.System.Data.DataColumn(StringLookup.xm(1624737149), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn21)
            Me.SetupColumn22 = New Global.System.Data.DataColumn(StringLookup.xm(1624737722), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn22)
            Me.SetupColumn23 = New Global.System.Data.DataColumn(StringLookup.xm(1624737132), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn23)
            Me.SetupColumn24 = New Global.System.Data.DataColumn(StringLookup.xm(1624737702), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn24)
            Me.SetupColumn25 = New Global.System.Data.DataColumn(StringLookup.xm(1624737669), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn25)
            Me.SetupColumn26 = New Global.System.Data.DataColumn(StringLookup.xm(1624737687), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn26)
            Me.SetupColumn27 = New Global.System.Data.DataColumn(StringLookup.xm(1624737097), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn27)
            Me.SetupColumn28 = New Global.System.Data.DataColumn(StringLookup.xm(1624737086), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn28)
            Me.SetupColumn29 = New Global.System.Data.DataColumn(StringLookup.xm(1624737051), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn29)
            Me.SetupColumn30 = New Global.System.Data.DataColumn(StringLookup.xm(1624737267), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn30)
            Me.SetupColumn31 = New Global.System.Data.DataColumn(StringLookup.xm(1624737249), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn31)
            Me.SetupColumn32 = New Global.System.Data.DataColumn(StringLookup.xm(1624737238), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn32)
            Me.SetupColumn33 = New Global.System.Data.DataColumn(StringLookup.xm(1624737201), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn33)
            Me.SetupColumn34 = New Global.System.Data.DataColumn(StringLookup.xm(1624737177), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn34)
            Me.SetupColumn35 = New Global.System.Data.DataColumn(StringLookup.xm(1624737162), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn35)
            Me.SetupColumn36 = New Global.System.Data.DataColumn(StringLookup.xm(1624737157), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn36)
            Me.SetupColumn37 = New Global.System.Data.DataColumn(StringLookup.xm(1624736874), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn37)
            Me.SetupColumn38 = New Global.System.Data.DataColumn(StringLookup.xm(1624736861), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn38)
            Me.SetupColumn39 = New Global.System.Data.DataColumn(StringLookup.xm(1624736839), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn39)
            Me.SetupColumn40 = New Global.System.Data.DataColumn(StringLookup.xm(1624736802), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn40)
            Me.SetupColumn41 = New Global.System.Data.DataColumn(StringLookup.xm(1624736788), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn41)
            Me.SetupColumn42 = New Global.System.Data.DataColumn(StringLookup.xm(1624737019), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn42)
            Me.SetupColumn43 = New Global.System.Data.DataColumn(StringLookup.xm(1624737000), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn43)
            Me.SetupColumn44 = New Global.System.Data.DataColumn(StringLookup.xm(1624736985), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn44)
            Me.SetupColumn45 = New Global.System.Data.DataColumn(StringLookup.xm(1624736972), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn45)
            Me.SetupColumn46 = New Global.System.Data.DataColumn(StringLookup.xm(1624736940), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn46)
            Me.SetupColumn47 = New Global.System.Data.DataColumn(StringLookup.xm(1624736912), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn47)
            Me.SetupColumn48 = New Global.System.Data.DataColumn(StringLookup.xm(1624736626), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn48)
            Me.SetupColumn49 = New Global.System.Data.DataColumn(StringLookup.xm(1624736611), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn49)
            Me.SetupColumn50 = New Global.System.Data.DataColumn(StringLookup.xm(1624736599), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn50)
            Me.SetupColumn51 = New Global.System.Data.DataColumn(StringLookup.xm(1624736572), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn51)
            Me.SetupColumn52 = New Global.System.Data.DataColumn(StringLookup.xm(1624750365), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn52)
            Me.SetupColumn53 = New Global.System.Data.DataColumn(StringLookup.xm(1624736551), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn53)
            Me.SetupColumn54 = New Global.System.Data.DataColumn(StringLookup.xm(1624750343), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn54)
            Me.SetupColumn55 = New Global.System.Data.DataColumn(StringLookup.xm(1624736759), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn55)
            Me.SetupColumn56 = New Global.System.Data.DataColumn(StringLookup.xm(1624736697), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn56)
            Me.SetupColumn57 = New Global.System.Data.DataColumn(StringLookup.xm(1624736687), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn57)
            Me.SetupColumn58 = New Global.System.Data.DataColumn(StringLookup.xm(1624736668), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn58)
            Me.SetupColumn59 = New Global.System.Data.DataColumn(StringLookup.xm(1624736640), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn59)
            Me.SetupColumn60 = New Global.System.Data.DataColumn(StringLookup.xm(1624736367), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn60)
            Me.SetupColumn61 = New Global.System.Data.DataColumn(StringLookup.xm(1624736337), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn61)
            Me.SetupColumn62 = New Global.System.Data.DataColumn(StringLookup.xm(1624736312), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn62)
            Me.SetupColumn63 = New Global.System.Data.DataColumn(StringLookup.xm(1624736301), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn63)
            Me.SetupColumn64 = New Global.System.Data.DataColumn(StringLookup.xm(1624736276), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn64)
            Me.SetupColumn65 = New Global.System.Data.DataColumn(StringLookup.xm(1624736481), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn65)
            Me.SetupColumn66 = New Global.System.Data.DataColumn(StringLookup.xm(1624736457), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn66)
            Me.SetupColumn67 = New Global.System.Data.DataColumn(StringLookup.xm(1624736408), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn67)
            Me.SetupColumn68 = New Global.System.Data.DataColumn(StringLookup.xm(1624736396), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn68)
            Me.SetupColumn69 = New Global.System.Data.DataColumn(StringLookup.xm(1624736106), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn69)
            Me.SetupColumn70 = New Global.System.Data.DataColumn(StringLookup.xm(1624736095), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn70)
            Me.SetupColumn71 = New Global.System.Data.DataColumn(StringLookup.xm(1624736049), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn71)
            Me.SetupColumn72 = New Global.System.Data.DataColumn(StringLookup.xm(1624736030), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn72)
            Me.SetupColumn73 = New Global.System.Data.DataColumn(StringLookup.xm(1624736001), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn73)
            Me.SetupColumn74 = New Global.System.Data.DataColumn(StringLookup.xm(1624736235), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn74)
            Me.SetupColumn75 = New Global.System.Data.DataColumn(StringLookup.xm(1624736217), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn75)
            Me.SetupColumn76 = New Global.System.Data.DataColumn(StringLookup.xm(1624736205), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn76)
            Me.SetupColumn77 = New Global.System.Data.DataColumn(StringLookup.xm(1624736181), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn77)
            Me.SetupColumn78 = New Global.System.Data.DataColumn(StringLookup.xm(1624736158), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn78)
            Me.SetupColumn79 = New Global.System.Data.DataColumn(StringLookup.xm(1624736130), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn79)
            Me.SetupColumn80 = New Global.System.Data.DataColumn(StringLookup.xm(1624735858), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn80)
            Me.SetupColumn81 = New Global.System.Data.DataColumn(StringLookup.xm(1624735842), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn81)
            Me.SetupColumn82 = New Global.System.Data.DataColumn(StringLookup.xm(1624735828), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn82)
            Me.SetupColumn83 = New Global.System.Data.DataColumn(StringLookup.xm(1624735784), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn83)
            Me.SetupColumn84 = New Global.System.Data.DataColumn(StringLookup.xm(1624735756), GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn84)
            Me.SetupColumn85 = New Global.System.Data.DataColumn(StringLookup.xm(1624735984), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn85)
            Me.SetupColumn86 = New Global.System.Data.DataColumn(StringLookup.xm(1624735975), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn86)
            Me.SetupColumn87 = New Global.System.Data.DataColumn(StringLookup.xm(1624735940), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn87)
            Me.SetupColumn88 = New Global.System.Data.DataColumn(StringLookup.xm(1624735917), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn88)
            Me.SetupColumn89 = New Global.System.Data.DataColumn(StringLookup.xm(1624735882), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn89)
            Me.SetupColumn90 = New Global.System.Data.DataColumn(StringLookup.xm(1624751982), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn90)
            Me.SetupColumn91 = New Global.System.Data.DataColumn(StringLookup.xm(1624751953), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn91)
            Me.SetupColumn92 = New Global.System.Data.DataColumn(StringLookup.xm(1624751923), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn92)
            Me.SetupColumn93 = New Global.System.Data.DataColumn(StringLookup.xm(1624751893), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn93)
            Me.SetupColumn94 = New Global.System.Data.DataColumn(StringLookup.xm(1624752120), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn94)
            Me.SetupColumn95 = New Global.System.Data.DataColumn(StringLookup.xm(1624752098), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn95)
            Me.SetupColumn96 = New Global.System.Data.DataColumn(StringLookup.xm(1624752079), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn96)
            Me.SetupColumn97 = New Global.System.Data.DataColumn(StringLookup.xm(1624752042), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn97)
            Me.SetupColumn98 = New Global.System.Data.DataColumn(StringLookup.xm(1624752029), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn98)
            Me.SetupColumn99 = New Global.System.Data.DataColumn(StringLookup.xm(1624752005), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn99)
            Me.SetupColumn100 = New Global.System.Data.DataColumn(StringLookup.xm(1624751724), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn100)
            Me.SetupColumn101 = New Global.System.Data.DataColumn(StringLookup.xm(1624751699), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn101)
            Me.SetupColumn102 = New Global.System.Data.DataColumn(StringLookup.xm(1624751685), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn102)
            Me.SetupColumn103 = New Global.System.Data.DataColumn(StringLookup.xm(1624751644), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn103)
            Me.SetupColumn104 = New Global.System.Data.DataColumn(StringLookup.xm(1624751621), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn104)
            Me.SetupColumn105 = New Global.System.Data.DataColumn(StringLookup.xm(1624751849), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn105)
            Me.SetupColumn106 = New Global.System.Data.DataColumn(StringLookup.xm(1624751827), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn106)
            Me.SetupColumn107 = New Global.System.Data.DataColumn(StringLookup.xm(1624751812), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn107)
            Me.SetupColumn108 = New Global.System.Data.DataColumn(StringLookup.xm(1624751790), GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn108)
            Me.SetupColumn109 = New Global.System.Data.DataColumn(StringLookup.xm(1624751766), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn109)
            Me.SetupColumn110 = New Global.System.Data.DataColumn(StringLookup.xm(1624751465), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn110)
            Me.SetupColumn111 = New Global.System.Data.DataColumn(StringLookup.xm(1624751445), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn111)
            Me.SetupColumn112 = New Global.System.Data.DataColumn(StringLookup.xm(1624751421), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn112)
            Me.SetupColumn113 = New Global.System.Data.DataColumn(StringLookup.xm(1624751387), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn113)
            Me.SetupColumn114 = New Global.System.Data.DataColumn(StringLookup.xm(1624751601), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn114)
            Me.SetupColumn115 = New Global.System.Data.DataColumn(StringLookup.xm(1624751571), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn115)
            Me.SetupColumn116 = New Global.System.Data.DataColumn(StringLookup.xm(1624751551), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn116)
            Me.SetupColumn117 = New Global.System.Data.DataColumn(StringLookup.xm(1624751519), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn117)
            Me.SetupColumn118 = New Global.System.Data.DataColumn(StringLookup.xm(1624751230), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn118)
            Me.SetupColumn119 = New Global.System.Data.DataColumn(StringLookup.xm(1624751205), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn119)
            Me.SetupColumn120 = New Global.System.Data.DataColumn(StringLookup.xm(1624751171), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn120)
            Me.SetupColumn121 = New Global.System.Data.DataColumn(StringLookup.xm(1624751151), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn121)
            Me.SetupColumn122 = New Global.System.Data.DataColumn(StringLookup.xm(1624751114), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn122)
            Me.SetupColumn123 = New Global.System.Data.DataColumn(StringLookup.xm(1624751350), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn123)
            Me.SetupColumn124 = New Global.System.Data.DataColumn(StringLookup.xm(1624751315), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn124)
            Me.SetupColumn125 = New Global.System.Data.DataColumn(StringLookup.xm(1624751294), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn125)
            Me.SetupColumn126 = New Global.System.Data.DataColumn(StringLookup.xm(1624751257), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn126)
            Me.SetupColumn127 = New Global.System.Data.DataColumn(StringLookup.xm(1624751239), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn127)
            Me.SetupColumn128 = New Global.System.Data.DataColumn(StringLookup.xm(1624750953), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn128)
            Me.SetupColumn129 = New Global.System.Data.DataColumn(StringLookup.xm(1624750940), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn129)
            Me.SetupColumn130 = New Global.System.Data.DataColumn(StringLookup.xm(1624750917), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.SetupColumn130)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint(StringLookup.xm(1624742950), New Global.System.Data.DataColumn() {Me.SetupColumn03}, true))
            Me.SetupColumn03.AllowDBNull = false
            Me.SetupColumn03.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewSetupRow() As SetupRow
            Return CType(Me.NewRow,SetupRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SetupRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SetupRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent RowConstraintTwo(Me, New SetupRowChangeEvent(CType(e.Row,SetupRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent RowConstraintOne(Me, New SetupRowChangeEvent(CType(e.Row,SetupRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent RowConstraintFour(Me, New SetupRowChangeEvent(CType(e.Row,SetupRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent RowConstraintThree(Me, New SetupRowChangeEvent(CType(e.Row,SetupRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveSetupRow(ByVal row As SetupRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As SetupDataSet = New SetupDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = StringLookup.xm(1624742932)
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = StringLookup.xm(1624743151)
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = StringLookup.xm(1624743103)
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = StringLookup.xm(1624743087)
            attribute2.FixedValue = StringLookup.xm(1624750572)
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
        
        Private Sub CheckColumnName(ByVal sender As Object, ByVal e As Global.System.Data.DataColumnChangeEventArgs) Handles Me.ColumnChanging
            If (e.Column.ColumnName = Me.Column020.ColumnName) Then
            End If
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class InvLocRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private _invLocRow As InvLocRow
        
        Private _rowAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As InvLocRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me._invLocRow = row
            Me._rowAction = action
        End Sub
        
    End Class
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class InvLocDataTable
        Inherits Global.System.Data.TypedTableBase(Of InvLocRow)
        
        Private columnLocId As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = StringLookup.xm(1624750604)
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim dt As InvLocDataTable = CType(MyBase.Clone,InvLocDataTable)
            dt.InitVars
            Return dt
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New InvLocDataTable()
        End Function
        
    End Class
    
End Class
