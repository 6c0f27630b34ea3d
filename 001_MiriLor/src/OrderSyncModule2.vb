Imports System.IO
Imports System.Threading

''' <summary>
''' The module has no fields. Every method builds its own connections, commands and loggers, and
''' reads its settings from DatabaseHelper.Config. State is shared between calls only through the
''' databases, the remote API and the lock file on disk.
''' </summary>
Module OrderSyncModule2

    ''' <summary>
    ''' Reads the orders returned by the large query below and builds an order object for each row,
    ''' with billing and shipping addresses and its line items. Each order is posted through
    ''' PostOrderToApi and marked synced unless the response status is ERROR. Item failures skip
    ''' only that order. Any exception that reaches the outer catch ends the loop for all remaining
    ''' rows.
    ''' </summary>
    Public Sub ProcessOrders()
        Dim sqlReader As SqlClient.SqlDataReader
        Dim entry_id As String
        Dim actnum As String
        Dim logger As New ActivityLogger()
        Dim newEntry As New ActivityLogger.LogEntry()
        ' A single LogEntry is reused for every entry this method writes. The title set here
        ' carries over to all of them, while level, date and message are overwritten before each
        ' WriteEntry.
        newEntry.Title = StringLookup.GetString(1624666835)
        Dim CurrDate As Date = Now().ToUniversalTime()
        Dim dbase As New Bootstrapper()
        ' This connection stays open, held by the reader, for the whole loop. For that reason the
        ' per-order item queries below open a separate connection.
        Dim myConnection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim myCommand As New SqlClient.SqlCommand()
        myCommand.Connection = myConnection
        ' The statement is assembled from many looked-up fragments with the configured database
        ' name between them, and the source database name appears once near the end. Edits must go
        ' through the lookup entries. Whatever they produce must still return the columns read
        ' below: entity_id, increment_id, account, grand_total, shipping, subtotal, tax, and the
        ' billing_* and shipping_* address columns.
        myCommand.CommandText = StringLookup.GetString(1624666821) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666796) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666752) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624666468) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666424) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666396) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624666614) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666571) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666540) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624666500) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666200) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666173) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624666134) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666346) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666310) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624666266) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665983) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665943) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665903) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665856) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624666085) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624666037) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665989) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665682) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665653) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665603) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665822) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665776) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665742) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665443) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665406) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665365) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665568) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665528) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665482) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665184) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665144) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665111) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665315) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665266) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665222) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664927) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624664886) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664847) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624665062) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624665008) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664981) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664685) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624664642) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664613) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664819) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624664789) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664734) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664439) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624664393) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664355) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664573) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624664524) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664479) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664180) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624664126) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664072) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664282) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624664240) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664194) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663900) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663848) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663814) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624664019) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663980) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663674) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663636) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663597) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663802) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663760) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663721) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663682) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663387) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663351) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663299) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663519) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663467) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663431) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663123) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663087) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663291) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663255) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624663203) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662911) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662859) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624662823) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624663027) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662991) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624662929) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662620) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662566) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624662765) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662711) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662386) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624662340) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662275) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662485) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624662416) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662122) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662095) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624662048) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662021) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624662224) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624662191) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612729) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612693) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612640) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612850) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612813) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612764) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612469) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612415) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612361) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612571) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612529) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612483) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612189) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612137) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612103) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612317) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612271) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612228) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611925) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611886) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612095) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612052) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612002) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624611707) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611664) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611622) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624611826) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611771) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611720) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624611417) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611370) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611579) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624611530) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611495) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611184) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624611137) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611101) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611297) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624611257) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611213) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610911) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624610842) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611049) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624611004) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624610959) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610642) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610595) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624610802) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610765) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610704) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624610402) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610356) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610306) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624610526) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610474) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610438) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624610122) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610086) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610290) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624610254) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610194) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609902) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624609850) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609814) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624610010) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624609974) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609922) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609630) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624609570) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609790) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609738) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624609702) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609386) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609340) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624609531) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609485) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609416) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624609106) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609049) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624609251) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624609198) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608880) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608831) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624608782) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608985) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608936) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624608635) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608586) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608549) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624608756) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608711) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608662) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624608353) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608304) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608259) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624608466) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608429) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608124) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624608077) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608018) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608227) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624608176) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624608129) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607830) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624607783) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607988) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607941) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624607882) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607579) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607528) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624607737) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607694) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607647) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624607345) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607299) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607250) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624607469) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607418) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607372) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624607070) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607016) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606982) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624607184) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624607138) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606846) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606804) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606754) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606972) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606933) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606874) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606591) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606540) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606501) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606707) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606664) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606625) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606333) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606281) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606245) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606441) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606405) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606353) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606061) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606009) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605965) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606169) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624606133) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624606081) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605781) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624605729) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605949) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605897) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624605853) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605543) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605474) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624605684) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605619) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605573) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624605248) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605194) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605393) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624605339) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605030) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624604996) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624604947) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605166) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624605123) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624605073) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624604783) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624604741) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624604703) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624604917) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624604867) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624604827) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620925) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620887) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620845) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620806) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624621031) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620984) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620946) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620663) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620616) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620576) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620792) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620752) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620712) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620672) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620376) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620336) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620296) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620512) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620472) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620430) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620113) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620071) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620270) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624620220) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620167) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619861) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624619804) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624620002) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619957) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624619904) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619615) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619566) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624619520) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619735) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619684) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624619380) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619334) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619283) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624619501) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619454) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619403) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624619096) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619060) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619012) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624619217) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624619171) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618865) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618817) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618773) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618988) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618936) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618888) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618598) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618548) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618750) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618705) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618670) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618362) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618335) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618292) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618246) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618448) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618414) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618372) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618070) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618016) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618238) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624618185) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624618142) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617839) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617776) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624617978) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617941) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617890) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624617595) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617554) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617519) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624617478) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617685) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617616) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624617311) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617242) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617441) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624617388) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617076) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617027) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616976) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617195) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624617154) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624617114) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616816) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616776) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616739) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616709) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616915) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616873) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616571) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616529) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616483) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616700) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616661) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616610) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616315) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616274) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616234) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616192) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616408) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616374) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616332) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616026) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615989) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615940) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616147) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624616110) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624616070) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615774) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615720) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615682) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615896) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615862) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615811) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615512) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615473) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615438) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615649) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615609) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615575) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615279) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615237) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615187) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615401) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615367) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615318) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615009) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614972) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614923) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615139) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624615099) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624615061) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614765) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614725) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614685) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614901) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614861) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614820) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614527) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614486) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614441) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614400) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614622) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614580) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614530) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614232) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614198) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614158) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614374) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614334) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614294) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613998) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613947) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613908) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624614125) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614075) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624614037) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613734) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613684) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613637) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613834) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613784) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613480) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613432) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613387) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613601) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613567) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613519) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613215) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613160) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613125) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613330) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613288) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612986) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624612951) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624612901) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613098) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624613051) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624613001) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624629081) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624629033) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624629240) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624629206) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624629164) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628860) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628812) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628763) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628981) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628934) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628883) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628589) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628537) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628501) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628704) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628666) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628628) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628333) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628286) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628232) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628454) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628412) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628366) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628070) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628031) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624627990) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624628223) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628177) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624628138) & DatabaseHelper.Config.DatabaseName() &
            StringLookup.GetString(1624627834) & DatabaseHelper.Config.SourceDatabaseName() & StringLookup.GetString(1624627780) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624627750)

        ' Everything from opening the connection to the end of the loop shares this one catch. An
        ' exception not handled by the inner item catch stops the processing of all later rows.
        Try
            myConnection.Open()
            sqlReader = myCommand.ExecuteReader()

            With sqlReader
                While .Read()
                    ' The entity id is kept as a string. It is passed as the item query parameter
                    ' and is later converted with CLng for the count and the sync mark, so it must
                    ' parse as a Long.
                    entry_id = sqlReader("entity_id").ToString()
                    Dim ord As New bk.Order2()
                    ' The increment id becomes the order's number and appears only in the order
                    ' object and the log message.
                    actnum = sqlReader("increment_id").ToString()
                    ord.account = sqlReader("account").ToString()
                    ord.id = sqlReader("entity_id").ToString()
                    ord.number = actnum
                    ' CStr on a database NULL raises an InvalidCastException, unlike the ToString
                    ' calls used elsewhere, which turn NULL into an empty string. A NULL in this
                    ' looked-up column therefore ends the loop through the outer catch.
                    ord.created_date = CStr(sqlReader(StringLookup.GetString(1624627967)))
                    ' Amounts are copied as text with ToString, so they keep the column's scale
                    ' and the current culture. For example, a decimal(12,4) value 12.5 becomes
                    ' "12.5000", or "12,5000" under a culture that uses a decimal comma.
                    ord.grand_total = sqlReader("grand_total").ToString()
                    ord.shipping = sqlReader("shipping").ToString()
                    ' Every order built here gets the same looked-up status value, whatever its
                    ' status is in the source row.
                    ord.status = StringLookup.GetString(1624627945)
                    ord.subtotal = sqlReader("subtotal").ToString()
                    ord.tax = sqlReader("tax").ToString()

                    ' The address object is created before the check, so ord.billing_address is
                    ' never Nothing. When the address column is empty, a default object is
                    ' serialized instead.
                    Dim billingadd As New bk.Address()
                    sqlReader("billing_address").ToString()
                    ' In VB, comparing a string with Nothing treats Nothing as an empty string,
                    ' and a NULL column converts to "" through ToString. Both halves therefore
                    ' test the same thing: the block runs only when billing_address has text.
                    If sqlReader("billing_address").ToString() <> Nothing And Len(sqlReader("billing_address").ToString()) <> 0 Then
                        billingadd.city = sqlReader("billing_city").ToString()
                        billingadd.company = String.Empty
                        billingadd.country = sqlReader("billing_country").ToString()
                        billingadd.email = sqlReader("billing_email").ToString()
                        billingadd.first_name = sqlReader("billing_first_name").ToString()
                        billingadd.last_name = sqlReader("billing_last_name").ToString()
                        ' The full billing_name is used as a fallback for whichever name part is
                        ' empty. For example, first "" and last "Lee" with billing_name "Full
                        ' Name" gives first "Full Name" and last "Lee". If both parts are empty,
                        ' both receive the full name.
                        If billingadd.first_name Is Nothing Or Len(billingadd.first_name) = 0 Then
                            billingadd.first_name = sqlReader("billing_name").ToString()
                        End If
                        If billingadd.last_name Is Nothing Or Len(billingadd.last_name) = 0 Then
                            billingadd.last_name = sqlReader("billing_name").ToString()
                        End If
                        billingadd.postcode = sqlReader("billing_postcode").ToString()
                        billingadd.state = sqlReader("billing_state").ToString()

                        ' An upper bound of 2 gives three elements, one per address-line column.
                        ' Empty lines stay as "" rather than being dropped, so the array always
                        ' has length 3.
                        billingadd.street = New String(2) {}
                        billingadd.street(0) = sqlReader("billing_address_line_1").ToString()
                        billingadd.street(1) = sqlReader("billing_address_line_2").ToString()
                        billingadd.street(2) = sqlReader("billing_address_line_3").ToString()

                        billingadd.telephone = sqlReader("billing_phone_number").ToString()
                    End If

                    Dim shippingadd As New bk.ShippingAddress()
                    sqlReader("shipping_address").ToString()
                    ' Only the length is checked here. A NULL column becomes "" through ToString
                    ' and has length 0, so NULL and empty are treated alike, as in the billing
                    ' check.
                    If Len(sqlReader("shipping_address").ToString()) <> 0 Then
                        shippingadd.city = sqlReader("shipping_city").ToString()
                        shippingadd.company = String.Empty
                        shippingadd.country = sqlReader("shipping_country").ToString()
                        shippingadd.email = sqlReader("shipping_email").ToString()
                        shippingadd.first_name = sqlReader("shipping_first_name").ToString()
                        shippingadd.last_name = sqlReader("shipping_last_name").ToString()
                        If shippingadd.first_name Is Nothing Or Len(shippingadd.first_name) = 0 Then
                            shippingadd.first_name = sqlReader("shipping_name").ToString()
                        End If
                        If shippingadd.last_name Is Nothing Or Len(shippingadd.last_name) = 0 Then
                            shippingadd.last_name = sqlReader("shipping_name").ToString()
                        End If
                        shippingadd.postcode = sqlReader("shipping_postcode").ToString()
                        shippingadd.state = sqlReader("shipping_state").ToString()

                        shippingadd.street = New String(2) {}
                        shippingadd.street(0) = sqlReader("shipping_address_line_1").ToString()
                        shippingadd.street(1) = sqlReader("shipping_address_line_2").ToString()
                        shippingadd.street(2) = sqlReader("shipping_address_line_3").ToString()
                        shippingadd.telephone = sqlReader("shipping_phone_number").ToString()
                    End If

                    ord.billing_address = billingadd
                    ord.shipping_address = shippingadd

                    ' A second connection is needed because the outer reader still holds
                    ' myConnection. Without multiple active result sets, a SqlConnection can serve
                    ' only one open reader at a time.
                    Dim con As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
                    Dim saleItemsCommand As New SqlClient.SqlCommand
                    saleItemsCommand.Connection = con
                    ' The database and table names are concatenated into the text, while the order
                    ' id goes in as a parameter. This filter must match the one in
                    ' GetQueuedOrderCount, because that count sizes the items array.
                    saleItemsCommand.CommandText = "SELECT * FROM " & DatabaseHelper.Config.DatabaseName() & "." & "sales_flat_order_item WHERE order_id = @OrderID"
                    ' AddWithValue infers an nvarchar parameter from the string id, and SQL Server
                    ' converts it when comparing with order_id.
                    saleItemsCommand.Parameters.AddWithValue("@OrderID", entry_id)
                    ' The count comes from a separate statement run before the rows are read. If
                    ' that query fails it returns 0, which leaves the array below empty.
                    Dim numItems As Integer = GetQueuedOrderCount(CLng(entry_id))

                    ' The array's upper bound is numItems - 1, so its length is numItems. For
                    ' example, 3 items give indices 0 to 2, and a count of 0 gives an upper bound
                    ' of -1, which is an empty array.
                    ord.items = New bk.InvoiceItem(numItems - 1) {}
                    Dim itemCount As Integer = 0
                    ' The order is posted only if every item row was read without an exception.
                    ' This flag is how the catch below cancels the post.
                    Dim itemsLoaded As Boolean = True

                    Try
                        con.Open()
                        Dim SaleItemsReader As SqlClient.SqlDataReader
                        SaleItemsReader = saleItemsCommand.ExecuteReader()

                        With SaleItemsReader
                            While .Read()
                                Dim item As New bk.InvoiceItem
                                ' Both the item id and the sku are taken from the sku column.
                                item.id = SaleItemsReader("sku").ToString()
                                item.price = SaleItemsReader("price_incl_tax").ToString()
                                ' CInt rounds to the nearest integer, with ties going to the even
                                ' number. For example, 2.0000 becomes "2", 2.5 becomes "2" and 3.5
                                ' becomes "4". A NULL quantity raises an exception here, which the
                                ' catch below handles.
                                item.qty = CInt(SaleItemsReader("quantity_ordered")).ToString()
                                item.sku = SaleItemsReader("sku").ToString()
                                item.name = SaleItemsReader("name").ToString()
                                item.total = SaleItemsReader("row_total_incl_tax").ToString()

                                ' Items are stored by position, using the count taken earlier. A
                                ' row beyond the array's length raises IndexOutOfRangeException,
                                ' which lands in the catch below and skips this order.
                                ord.items(itemCount) = item
                                itemCount = itemCount + 1
                            End While
                        End With
                        con.Close()

                    Catch ex As Exception
                        ' The item connection is closed on both paths, so a failure in one order
                        ' does not leave it open while the loop continues.
                        con.Close()
                        ' A failed item read skips both the post and the sync mark for this order,
                        ' and the loop moves on to the next row.
                        itemsLoaded = False
                        newEntry.Level = MiriLor.LogLevel.ERRORS
                        newEntry.CreationDate = Now()
                        newEntry.Message = ex.Message
                        logger.WriteEntry(newEntry)
                    End Try

                    If itemsLoaded Then
                        ' PostOrderToApi can rethrow a web exception whose body could not be
                        ' parsed. That exception is not caught here, so it reaches the outer catch
                        ' and ends the loop.
                        Dim res As bk.ApiResponse = PostOrderToApi(ord)

                        newEntry.CreationDate = Now()
                        newEntry.Level = MiriLor.LogLevel.EVENTS
                        newEntry.Message = "Created Order #" + entry_id + " with Magento increment ID: " + actnum + ", response status: " + res.status + ", message: " + res.message
                        logger.WriteEntry(newEntry)

                        ' Any status other than ERROR, in any letter case, counts as success. For
                        ' example, "error" leaves the order unmarked, while "ok" or a Nothing
                        ' status marks it.
                        If Not String.Equals(res.status, "ERROR", StringComparison.OrdinalIgnoreCase) Then
                            ' The mark uses local time from Now(), not a UTC value.
                            MarkOrderSynced(CLng(entry_id), Now())
                        End If
                    End If

                End While
            End With
            ' The connection is closed only after all rows are read. Closing the connection also
            ' closes the reader bound to it.
            myConnection.Close()
        Catch ex As Exception
            ' This also runs when the failure happened before Open. Calling Close on a
            ' SqlConnection that was never opened does not raise an error.
            myConnection.Close()
            newEntry.Level = MiriLor.LogLevel.ERRORS
            newEntry.CreationDate = Now()
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
        End Try
    End Sub

    ''' <summary>
    ''' Serializes the order to compact JSON, posts it as UTF-8 to the fixed import path on the
    ''' configured host, then logs the request body at debugging level. It returns whatever
    ''' SendJsonRequest produces.
    ''' </summary>
    Public Function PostOrderToApi(ByVal order As bk.Order2) As bk.ApiResponse
        Dim d1 As New Dictionary(Of String, Object)()
        Dim s1 As String
        Dim settings1 As New Newtonsoft.Json.JsonSerializerSettings()
        ' With Serialize, reference loops are written out rather than raising an error during
        ' serialization.
        settings1.ReferenceLoopHandling = Newtonsoft.Json.ReferenceLoopHandling.Serialize
        settings1.Formatting = Newtonsoft.Json.Formatting.None
        settings1.StringEscapeHandling = Newtonsoft.Json.StringEscapeHandling.EscapeNonAscii
        s1 = Newtonsoft.Json.JsonConvert.SerializeObject(order, settings1)
        ' Trim removes stray spaces around the configured host before it goes into the URL. The
        ' scheme is always https and the path is fixed.
        Dim uri As Uri = New Uri("https://" & Trim(DatabaseHelper.Config.ApiHost()) & "/api/import/orders")
        Dim reqBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(s1)
        Dim r1 As bk.ApiResponse
        ' The request is sent before the debug entry is written. If SendJsonRequest throws, the
        ' JSON body is never logged.
        r1 = SendJsonRequest(uri, reqBytes, "application/json; charset=utf-8", "POST")
        Dim log As New ActivityLogger()
        Dim lE As New ActivityLogger.LogEntry()
        lE.CreationDate = Now()
        lE.Title = StringLookup.GetString(1624626080)
        lE.Level = MiriLor.LogLevel.DEBUGGING
        ' The whole serialized order, including names, addresses and phone numbers, goes into this
        ' debug entry.
        lE.Message = "Sending data to Magento: " + s1
        log.WriteEntry(lE)
        Return r1

    End Function

    ''' <summary>
    ''' Sends the bytes with the configured credentials and returns the parsed response. There are
    ''' three outcomes: the parsed success body, the parsed error body for an HTTP error status, or
    ''' a built ERROR response for other failures. An HTTP error whose body cannot be parsed is
    ''' rethrown to the caller instead.
    ''' </summary>
    Public Function SendJsonRequest(ByVal URI As Uri, ByVal s1() As Byte, ByVal contentType As String, ByVal method As String) As bk.ApiResponse
        Dim sc As System.Net.WebRequest
        sc = System.Net.WebRequest.Create(URI)

        ' The same two credential headers are added by every request method in this module, with
        ' values read from configuration on each call.
        sc.Headers.Add("magento_key", DatabaseHelper.Config.ApiKey())
        sc.Headers.Add("magento_email", DatabaseHelper.Config.ApiEmail())

        sc.ContentType = contentType
        sc.Method = method
        ' ContentLength must equal the number of bytes written below, or the request fails. It is
        ' set from the same array that is written.
        sc.ContentLength = s1.Length

        Dim logger As New ActivityLogger()
        Dim newEntry As New ActivityLogger.LogEntry()
        newEntry.CreationDate = Now()

        Dim result As bk.ApiResponse
        Dim webException As System.Net.WebException

        ' Starting from Nothing lets the generic catch tell whether a response was parsed before
        ' it creates a fresh ERROR response.
        result = Nothing
        Try
            Dim datastream As IO.Stream = sc.GetRequestStream()
            Dim postcontent() As Byte
            postcontent = s1
            datastream.Write(postcontent, 0, postcontent.Length)
            ' Closing the request stream completes the upload before the response is requested.
            datastream.Close()
            ' For an HTTP request, GetResponse raises WebException when the server answers with an
            ' error status, so the error bodies are handled in the catch below.
            Dim stream As IO.Stream = sc.GetResponse.GetResponseStream()

            Dim reader = New IO.StreamReader(stream)

            Dim response As String = reader.ReadToEnd()
            reader.Close()
            stream.Close()
            ' Parsing is the last step of the Try. If it raises an exception, result is still
            ' Nothing when the generic catch runs.
            result = Newtonsoft.Json.JsonConvert.DeserializeObject(Of bk.ApiResponse)(response)
        Catch ex As System.Net.WebException
            webException = ex
            ' ProtocolError means the server did reply, with an error status. Its body is parsed
            ' so the caller sees the API's own status and message instead of a generic error.
            If webException.Status = System.Net.WebExceptionStatus.ProtocolError Then

                Try
                    Using webResponse As System.IO.StreamReader = New System.IO.StreamReader(webException.Response.GetResponseStream())
                        Dim responseContent As String = webResponse.ReadToEnd()
                        result = Newtonsoft.Json.JsonConvert.DeserializeObject(Of bk.ApiResponse)(responseContent)
                    End Using

                Catch parseError As Exception
                    ' An exception thrown inside a Catch block is not handled by the other Catch
                    ' clauses of the same Try. This rethrow therefore leaves the method and
                    ' reaches the callers' handlers.
                    Throw webException
                End Try
            Else
                ' Failures without an HTTP response, such as timeouts or a failed connection,
                ' become an ERROR response. Callers then do not mark the order.
                result = New bk.ApiResponse()
                result.status = "ERROR"
                result.message = ex.Message
            End If
        Catch ex As Exception
            Dim em As String = ex.Message

            ' Only exceptions that are not web exceptions are logged here. The web exception paths
            ' above either return a response or rethrow.
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.ERRORS
            newEntry.Title = "Exception in Post Function"
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)

            If result Is Nothing Then
                result = New bk.ApiResponse()
            End If
            ' Setting ERROR makes ProcessOrders and SyncPendingOrders leave the order unmarked.
            result.status = "ERROR"

            result.message = ex.Message
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Runs one sync pass guarded by a lock file, but only when the configuration is enabled. While
    ''' the file exists, later calls log and return without syncing.
    ''' </summary>
    Public Sub EnsureLockFile()
        ' When the configuration is disabled, nothing runs and nothing is logged.
        If DatabaseHelper.Config.IsEnabled() Then

            ' An existing lock file means an earlier pass has not yet deleted it, so this call
            ' only logs at critical level.
            If File.Exists(DatabaseHelper.LockFilePath) Then
                Dim logger As New ActivityLogger()
                Dim newEntry As New ActivityLogger.LogEntry()
                newEntry.CreationDate = Now()
                newEntry.Level = MiriLor.LogLevel.CRITICAL
                newEntry.Title = StringLookup.GetString(1624625747)
                newEntry.Message = "Quiting... NorreZaSync is still running."
                logger.WriteEntry(newEntry)
            Else
                ' The comparison is exact and case-sensitive. When the platform is "WIN", the
                ' method only logs "Done." and neither creates the lock nor syncs.
                If DatabaseHelper.Platform = "WIN" Then
                    Dim logger2 As New ActivityLogger()
                    Dim newEntry2 As New ActivityLogger.LogEntry()
                    newEntry2.CreationDate = Now()
                    newEntry2.Title = StringLookup.GetString(1624625747)
                    newEntry2.Level = MiriLor.LogLevel.EVENTS
                    newEntry2.Message = "Done."
                    logger2.WriteEntry(newEntry2)
                Else
                    ' Dispose releases the file handle at once, so DeleteLockFileWithRetry can
                    ' remove the file later. The file stays empty, because only its existence is
                    ' checked.
                    File.Create(DatabaseHelper.LockFilePath).Dispose()
                    ' New orders are posted first, then the pending orders are resent. Both catch
                    ' most of their own failures. An exception that escapes them skips the
                    ' deletion below, so the lock stays and later calls stop at the check above.
                    ProcessOrders()
                    SyncPendingOrders()
                    ' The lock is held 5 more seconds after both passes return and before it is
                    ' removed.
                    Thread.Sleep(5000)
                    DeleteLockFileWithRetry()
                End If

            End If
        End If
    End Sub

    Public Sub MarkOrderSynced(ByVal entity_id As Long, ByVal syncdate As Date)
        Dim myConnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim saleItemsCommand As New SqlClient.SqlCommand
        ' SqlCommand keeps its parameters independently of its text, so adding them before
        ' CommandText is set has no effect on the outcome.
        saleItemsCommand.Parameters.AddWithValue("@id", entity_id)
        saleItemsCommand.Parameters.AddWithValue("@syncdate", syncdate)
        saleItemsCommand.Connection = myConnection

        saleItemsCommand.CommandText = StringLookup.GetString(1624625910)
        Try
            myConnection.Open()
            saleItemsCommand.ExecuteScalar()
            myConnection.Close()
        Catch ex As Exception
            myConnection.Close()
            Dim logger As New ActivityLogger()
            Dim newEntry As New ActivityLogger.LogEntry
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.CRITICAL
            newEntry.Title = "Marking as Imported"
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
        End Try
    End Sub

    Public Sub MarkOrderProcessed(ByVal entity_id As Long)
        Dim myConnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim saleItemsCommand As New SqlClient.SqlCommand
        saleItemsCommand.Parameters.AddWithValue("@id", entity_id)
        saleItemsCommand.Connection = myConnection
        saleItemsCommand.CommandText = StringLookup.GetString(1624625800)
        Try
            myConnection.Open()
            saleItemsCommand.ExecuteScalar()
            myConnection.Close()
        Catch ex As Exception
            myConnection.Close()

            Dim logger As New ActivityLogger()
            Dim newEntry As New ActivityLogger.LogEntry
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.CRITICAL
            newEntry.Title = "Setting to Imported"
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the scalar from a looked-up query on the alternate connection, converted with CInt.
    ''' Any failure returns 0, so callers cannot tell an error from an empty result.
    ''' </summary>
    Public Function GetOrderItemCount(ByVal entity_id As Long) As Integer
        Dim itemCount As Integer = 0

        Dim myConnection1 As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim saleItemsCommand1 As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        saleItemsCommand1.Parameters.AddWithValue("@id", entity_id)
        saleItemsCommand1.Connection = myConnection1
        saleItemsCommand1.CommandText = StringLookup.GetString(1624625458)
        Try
            myConnection1.Open()
            ' CInt(Nothing) gives 0 when the query returns no row. A database NULL raises
            ' InvalidCastException, which the catch also turns into 0.
            itemCount = CInt(saleItemsCommand1.ExecuteScalar())
            myConnection1.Close()
        Catch ex As Exception
            myConnection1.Close()
            Dim logger As New ActivityLogger()
            Dim newEntry As New ActivityLogger.LogEntry
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.CRITICAL
            newEntry.Title = "Error retrieving account number"
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
            itemCount = 0
        End Try
        Return itemCount
    End Function

    ''' <summary>
    ''' Counts the item rows for one order, using the same table and filter as the item read in
    ''' ProcessOrders. That number sizes the items array there.
    ''' </summary>
    Public Function GetQueuedOrderCount(ByVal orderid As Long) As Integer
        Dim itemCount As Integer = 0
        Dim myConnection2 As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim saleItemsCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        saleItemsCommand2.Connection = myConnection2
        ' Here the id is bound from a Long, so AddWithValue infers bigint. ProcessOrders binds the
        ' same id as a string.
        saleItemsCommand2.Parameters.AddWithValue("@OrderID", orderid)
        saleItemsCommand2.CommandText = "SELECT count(*) FROM " & DatabaseHelper.Config.DatabaseName() & "." & "sales_flat_order_item WHERE order_id = @OrderID"
        Try
            myConnection2.Open()
            ' count(*) returns exactly one row, so the result is a number whenever the query runs.
            itemCount = CInt(saleItemsCommand2.ExecuteScalar())
            myConnection2.Close()
        Catch ex As Exception
            myConnection2.Close()
            ' Returning 0 on failure gives ProcessOrders an empty items array, and the first item
            ' row read then fails.
            itemCount = 0
            Dim logger As New ActivityLogger()
            Dim newEntry As New ActivityLogger.LogEntry
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.CRITICAL
            newEntry.Title = "Error Counting Order items"
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
        End Try
        Return itemCount
    End Function

    ''' <summary>
    ''' Runs a looked-up scalar on the alternate connection and discards the result. Success or
    ''' failure is visible only in the log.
    ''' </summary>
    Public Sub PingDatabase()
        Dim saleItemsCommand2 As New SqlClient.SqlCommand
        saleItemsCommand2.Connection = New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        saleItemsCommand2.CommandText = StringLookup.GetString(1624625599)
        Try
            saleItemsCommand2.Connection.Open()
            saleItemsCommand2.ExecuteScalar()
            saleItemsCommand2.Connection.Close()
        Catch ex As Exception
            ' Closing a connection that never opened is harmless, so this single Close covers a
            ' failure in Open as well.
            saleItemsCommand2.Connection.Close()
            Dim logger As New ActivityLogger()
            Dim newEntry As New ActivityLogger.LogEntry
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.CRITICAL
            newEntry.Title = "Error Marking Order Items as imported"
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
        End Try

    End Sub

    'Make sure that the lock file has been removed before it is run again
    Public Sub DeleteLockFileWithRetry()
        ' With no file present, the method does nothing and writes no log entry.
        If File.Exists(DatabaseHelper.LockFilePath) Then
            ' Up to 20 attempts are made, with a 10-second wait after each failure except the
            ' last. The worst case is 19 waits, about 190 seconds, before giving up.
            For i As Integer = 1 To 20
                Try
                    ' File.Delete does not raise an error when the file is already gone, so a
                    ' concurrent removal counts as success.
                    File.Delete(DatabaseHelper.LockFilePath)
                Catch ex As Exception
                    ' Only the twentieth failure is logged. The file then remains, and
                    ' EnsureLockFile will refuse to run until it is removed.
                    If (i = 20) Then
                        Dim logger As New ActivityLogger()
                        Dim newEntry As New ActivityLogger.LogEntry
                        newEntry.CreationDate = Now()
                        newEntry.Level = MiriLor.LogLevel.CRITICAL
                        newEntry.Title = "Could not remove lock file"
                        newEntry.Message = "Removing: " & DatabaseHelper.LockFilePath & " Error: " & ex.Message
                        logger.WriteEntry(newEntry)
                    Else
                        Thread.Sleep(10000)
                    End If
                    ' Continue For skips the Exit For below, so a failed attempt leads to the next
                    ' one.
                    Continue For
                End Try
                ' This is reached only after a successful delete, and it stops the retries.
                Exit For
            Next

        End If

    End Sub

    ''' <summary>
    ''' Returns True when a one-row query against the source database's address table runs, even if
    ''' the table is empty. Any exception is logged at critical level and returns False.
    ''' </summary>
    Public Function CanConnectToDatabase() As Boolean

        Dim query As String = "SELECT top 1 * FROM " & DatabaseHelper.Config.SourceDatabaseName() & ".sales_flat_order_address"
        Dim myConnection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim myCommand As New SqlClient.SqlCommand
        myCommand.Connection = myConnection
        Try
            myConnection.Open()
            ' The text is assigned after Open, which is fine because the command runs only at
            ' ExecuteScalar.
            myCommand.CommandText = query
            ' ExecuteScalar reads the first column of the first row and returns Nothing when there
            ' is none. Only whether it raises an exception matters here.
            myCommand.ExecuteScalar()
            myConnection.Close()
            Return True
        Catch ex As Exception
            myConnection.Close()
            Dim logger As New ActivityLogger()
            Dim newEntry As New ActivityLogger.LogEntry
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.CRITICAL
            newEntry.Title = "Testing flat order table"
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a list of order ids with a looked-up query that spans the source and target databases.
    ''' Each order is rebuilt with LoadOrder, posted again, and marked processed unless the response
    ''' is ERROR. Each row has its own catch, so one bad order does not stop the rest.
    ''' </summary>
    Public Sub SyncPendingOrders()
        Dim logger As New ActivityLogger()
        Dim newEntry As New ActivityLogger.LogEntry()
        newEntry.CreationDate = Now()
        ' Every entry written by this method uses this title, because the one LogEntry is reused
        ' throughout.
        newEntry.Title = "Fixing Incorrectly Imported Addresses"

        ' The id list is read over the alternate connection, while LoadOrder opens its own
        ' connection with the main connection string. The open reader here therefore does not
        ' block the per-order queries.
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim tempstr As String
        Dim command As New SqlClient.SqlCommand
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624683650) & DatabaseHelper.Config.SourceDatabaseName() & StringLookup.GetString(1624625137) & DatabaseHelper.Config.DatabaseName() & StringLookup.GetString(1624625066)
        Try
            connection.Open()

            Dim reader2 As SqlClient.SqlDataReader
            reader2 = command.ExecuteReader()

            With reader2
                While .Read()
                    ' The id column name comes from the lookup, and its value is used as a string.
                    ' It later goes through CLng, so it must be numeric for the order to be
                    ' marked.
                    tempstr = reader2(StringLookup.GetString(1624716269)).ToString()
                    ' Exceptions from LoadOrder, a rethrown web exception from the post, or a
                    ' failing CLng are logged here. The loop then moves on to the next id.
                    Try
                        Dim ord As New bk.Order2()
                        Dim t1 As bk.ApiResponse
                        t1 = PostOrderToApi(LoadOrder(tempstr))
                        ' The = comparison is case-sensitive by default. A match only changes the
                        ' log wording, and the marking decision below is made separately.
                        If t1.status = StringLookup.GetString(1624752828) Then
                            newEntry.CreationDate = Now()
                            newEntry.Level = MiriLor.LogLevel.EVENTS
                            newEntry.Message = "Order #" + tempstr + " already imported."
                            logger.WriteEntry(newEntry)
                        Else
                            newEntry.CreationDate = Now()
                            newEntry.Level = MiriLor.LogLevel.EVENTS
                            newEntry.Message = "Order #" + tempstr + ", response status: " + t1.status + ", response status: " + t1.message
                            logger.WriteEntry(newEntry)
                        End If
                        ' The same rule as in ProcessOrders applies: any status except ERROR, in
                        ' any case, marks the order processed.
                        If Not String.Equals(t1.status, "ERROR", StringComparison.OrdinalIgnoreCase) Then
                            MarkOrderProcessed(CLng(tempstr))
                        End If
                    Catch ex As Exception
                        newEntry.CreationDate = Now()
                        newEntry.Level = MiriLor.LogLevel.ERRORS
                        newEntry.Message = ex.Message
                        logger.WriteEntry(newEntry)
                    End Try
                End While
            End With
            connection.Close()

        Catch ex As Exception
            ' This catch handles failures of the id query itself or of reading its rows.
            ' Everything else is already handled per row.
            connection.Close()
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.CRITICAL
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
        End Try

    End Sub

    ''' <summary>
    ''' Builds an order header from the target database's order table for one id, considering only
    ''' rows whose status is 'exported'. Addresses and items are not read here.
    ''' </summary>
    Public Function LoadOrder(ByVal id As String) As bk.Order2
        Dim ord As New bk.Order2()
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlClient.SqlCommand
        command.Connection = connection

        ' The id is parameterized. The database name is concatenated, and the table name order is
        ' taken as written.
        command.CommandText = "select * from " & DatabaseHelper.Config.DatabaseName() & ".order where id = @id and status = 'exported'"
        command.Parameters.AddWithValue("@id", id)
        Try
            connection.Open()
            Dim dr As SqlClient.SqlDataReader = command.ExecuteReader()

            With dr
                ' No matching row returns an order with only its default values, which
                ' SyncPendingOrders still posts. If several rows match, the last one read wins.
                While .Read()
                    ord.account = dr("account").ToString()
                    ord.id = dr("id").ToString()
                    ord.number = dr("number").ToString()
                    ' The status is set to the same literal the query filters on.
                    ord.status = "exported"
                    ord.created_date = dr("created_date").ToString()
                    ord.subtotal = dr("subtotal").ToString()
                    ord.tax = dr("tax").ToString()
                    ord.grand_total = dr("grand_total").ToString()
                    ord.shipping = dr("shipping").ToString()
                End While
            End With
            connection.Close()
        Catch ex As Exception
            connection.Close()
            ' Throw without an argument rethrows the original exception with its stack trace. The
            ' connection has already been closed.
            Throw
        End Try

        Return ord
    End Function

    ''' <summary>
    ''' Requests one order by its number from the configured host, using a looked-up HTTP method. It
    ''' returns the order inside the parsed envelope, or Nothing.
    ''' </summary>
    Public Function FetchOrder(ByVal query As String) As gn.OrderResponse
        Dim d1 As New Dictionary(Of String, Object)()
        ' The query text goes into the path as given. The Uri constructor escapes characters such
        ' as spaces, but a "/" inside it adds path segments.
        Return SendOrderRequest(New Uri("https://" & Trim(DatabaseHelper.Config.ApiHost()) & "/api/order/number/" & query), "application/json; charset=utf-8", StringLookup.GetString(1624658715))
    End Function

    ''' <summary>
    ''' Requests a single named field of an order with GET. Both values are inserted into the path
    ''' unescaped, so a "/" in either one adds a path segment.
    ''' </summary>
    Public Function FetchApiResult(ByVal query As String, ByVal field As String) As gn.ApiResult
        Return SendApiRequest(New Uri("https://" & Trim(DatabaseHelper.Config.ApiHost()) & "/api/order/" & query & "/field-name/" + field), "application/json; charset=utf-8", "GET")
    End Function

    ''' <summary>
    ''' Sends a request with no body and parses the reply as an envelope. It returns the envelope's
    ''' order, or Nothing when the request or the parse fails.
    ''' </summary>
    Public Function SendOrderRequest(ByVal URI As Uri, ByVal contentType As String, ByVal method As String) As gn.OrderResponse
        Dim result As String
        Dim sc As System.Net.WebRequest
        sc = System.Net.WebRequest.Create(URI)

        sc.Headers.Add("magento_key", DatabaseHelper.Config.ApiKey())
        sc.Headers.Add("magento_email", DatabaseHelper.Config.ApiEmail())
        ' The content type is set even though no body is written.
        sc.ContentType = contentType
        sc.Method = method
        Dim logger As New ActivityLogger()
        Dim newEntry As New ActivityLogger.LogEntry()

        newEntry.CreationDate = Now()
        Dim rrr As gn.OrderEnvelope
        Try

            ' GetResponse raises an exception for error statuses and for network failures, and the
            ' catch below handles both.
            Dim stream As IO.Stream = sc.GetResponse.GetResponseStream()

            Dim reader = New IO.StreamReader(stream)

            result = reader.ReadToEnd()
            reader.Close()
            stream.Close()

        Catch ex As Exception

            ' The exception message takes the place of the response body, so the parse below
            ' decides the outcome. A message that is not JSON fails to parse, and the method
            ' returns Nothing.
            result = ex.Message

            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.ERRORS
            newEntry.Title = "get: "
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)

        End Try
        Try
            ' This parse has its own Try so that bad JSON is logged and returns Nothing instead of
            ' reaching the caller.
            rrr = Newtonsoft.Json.JsonConvert.DeserializeObject(Of gn.OrderEnvelope)(result)
        Catch ex As Exception
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.ERRORS
            newEntry.Title = "get: "
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
            rrr = Nothing
        End Try

        ' When the envelope is Nothing, the method returns Nothing without reading its order
        ' field.
        If rrr Is Nothing Then
            Return Nothing
        End If
        Return rrr.order
    End Function

    ''' <summary>
    ''' Sends a GET-style request with the credential headers and parses the body as an API result.
    ''' On a failed request or an unparseable body, it logs the error and the URL and returns
    ''' Nothing.
    ''' </summary>
    Public Function SendApiRequest(ByVal URI As Uri, ByVal contentType As String, ByVal method As String) As gn.ApiResult
        Dim result As String
        Dim sc As System.Net.WebRequest
        sc = System.Net.WebRequest.Create(URI)

        sc.Headers.Add("magento_key", DatabaseHelper.Config.ApiKey())
        sc.Headers.Add("magento_email", DatabaseHelper.Config.ApiEmail())
        sc.ContentType = contentType
        sc.Method = method
        Dim logger As New ActivityLogger()
        Dim newEntry As New ActivityLogger.LogEntry()

        newEntry.CreationDate = Now()
        ' The URL is logged before sending, but only when the configured level is exactly
        ' DEBUGGING.
        If DatabaseHelper.Config.GetLogLevel() = MiriLor.LogLevel.DEBUGGING Then
            newEntry.Level = MiriLor.LogLevel.DEBUGGING
            newEntry.Title = StringLookup.GetString(1624624823)
            newEntry.Message = URI.ToString()
            logger.WriteEntry(newEntry)
        End If

        Dim rrr As gn.ApiResult
        Try
            Dim stream As IO.Stream = sc.GetResponse.GetResponseStream()
            Dim reader = New IO.StreamReader(stream)

            result = reader.ReadToEnd()
            reader.Close()
            stream.Close()

        Catch ex As Exception

            ' As in SendOrderRequest, the error message replaces the body and is handed to the
            ' parser below.
            result = ex.Message

            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.ERRORS
            newEntry.Title = StringLookup.GetString(1624624823)
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
            ' The same entry is written a second time with the URL as its message, so each failure
            ' produces two log lines.
            newEntry.Message = URI.ToString()
            logger.WriteEntry(newEntry)

        End Try
        Try
            rrr = Newtonsoft.Json.JsonConvert.DeserializeObject(Of gn.ApiResult)(result)
        Catch ex As Exception
            newEntry.CreationDate = Now()
            newEntry.Level = MiriLor.LogLevel.ERRORS
            newEntry.Title = StringLookup.GetString(1624624823)
            newEntry.Message = ex.Message
            logger.WriteEntry(newEntry)
            newEntry.Message = URI.ToString()
            logger.WriteEntry(newEntry)
            ' Setting the result to Nothing after a failed parse means callers receive Nothing for
            ' both request failures and bad bodies.
            rrr = Nothing
        End Try

        ' The result can be Nothing, so callers must check for it before reading any fields.
        Return rrr

    End Function

End Module
