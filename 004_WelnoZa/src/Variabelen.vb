Imports System.Collections

''' <summary>
''' Globals shared by every form and the server code, with no locking of their own.
''' </summary>
Module Variabelen


    ' ------Variabelen die z'n werk doen voor de SERV--------


    Public AllClickAndKeyTimer As Integer         'Hierin worden waarde van de gekozen timer in gezet
    ''' <summary>
    ''' Seconds. This matches the "120" default in the UserPolicies text box.
    ''' </summary>
    Public AutoLogOff As Integer = 120             'Normale waarde van de 120 seconden auto logoff
    Public CurrentUser As String             'Wie is er nu ingelogd?
    Public CurrentLicense As Object                'Onder welke licentie draaien we (start=2)
    Public LicentieSleutel As String          'Is licentie geldig ondebouwd
    Public DemoMode As Boolean                'Draaien we in demo-mode??
    Public LicentieCode As String             'Welke licentie-code
    Public CurrentConfigUser As String        'Wie is er nu bezig met configureren ?
    Public LastUser As String                 'Als alerm, wie is er nu aangemeld ?
    Public BoodSchap As String                'Hier worden hoogwaardige meldingen en fouten in getreurd
    Public TekstBuffer As String              'Seriele opmaak van UpdateArray
    ''' <summary>
    ''' VB bounds are inclusive, so this is 501 by 21 bytes.
    ''' </summary>
    Public RecieveByteBuffer(500, 20) As Byte 'Buffer om binnenkomende afwerkingen te serveren
    Public RecieveStringBuffer(500) As String 'Buffer voor timeout-afwikkeling
    ''' <summary>
    ''' A System.Collections.Queue holds Object items and is not synchronized by itself. Callers on
    ''' several threads must lock.
    ''' </summary>
    Public ByteQueue As New Queue             'Hierin kunnen de accept-data worden gezet
    Public StringQueue As New Queue           'Hierin worden de bytes omgezet in tekst
    Public NetwStringQueue As New Queue       'Hier wordt de tekst verwerkt op trigger
    Public MessageQueue As New Queue          'Dit is de queue voor de messagebuffer
    ''' <summary>
    ''' Indexes 0 to 250 match LocLimiet, so these arrays do not shrink when MaxLocaties is lower.
    ''' </summary>
    Public StatusTimer(250) As Integer        'Per locatie wordt er een aparte statustimer bijgehouden
    Public StatusIOTimer(250) As Integer      'Per locatie wordt er een aparte timer bijgehouden voor IO-statusvraag
    Public ServerBusy As Integer              'Segmaphoor voor server-status
    Public WachtrijBuffer(250, 15) As Object 'Order- en instructie-buffer (alle zaken die van belang zijn voor de server)
    Public WachtrijPointer As Integer       'Wijst elke instructie een eigen opdracht-regel toe!
    Public LocatieBuffer(250, 400) As String  '(Hierin wordt alle informatie van alle collectoren opgeslagen
    Public IOkaartBuffer(250, 16, 20) As String 'Hierin wordt alle informatie van alle 8 staten van IO-kaart opgeslagen
    Public LocatieStatus(250, 50) As Boolean  'Hierin wordt elke status van elke sensor opgeslagen
    Public StatusBusy(250, 16) As Boolean     'Semaphoor die in Periodiekstatus wordt gebruikt.
    Public ConnFlag As Boolean                'Signaal voor aan-afkoppelingen met Real-time status.
    Public AlarmBuffer(250, 3) As String       'Hierin wordt de alarmbuffer opgeslagen
    Public FromprintDate As Date              'Begin datum zoeken en printen 
    Public ToprintDate As Date                'Eind datum zoeken en printen
    Public ForceQuit As Boolean               'Als programma extern was gekilled.....
    Public TimeRelayMask(4000) As Integer     'Dit is een byte-array voor de relays van de server!
    Public TimeRelayFlag As String = StrDup(250, "0")
    ''' <summary>
    ''' UserPolicies sets this while filling its grid from code, so CellValueChanged does not change
    ''' the role masks.
    ''' </summary>
    Public StartUpFlag As Boolean             'Flag voor het opstarten van de editor op bitniveau!
    Public LocIndex(250) As String             'Hierin worden de index-nummers in opgeslagen
    Public IOIndex(250) As String              'Hierin worden de ignput-nummers van de functiekaart in opgeslagen
    Public BeginLocChange(20) As String       'bijhouden welke locaties veranderd worden(Onstaan)
    Public BeginPCChange(3) As String         'bijhouden welke PC's veranderd worden(Ontstaan)
    Public AudioMessDone As Boolean           'Variabele om aan te geven wanneer audio accepted Is (voorkomt haperen)
    Public PCOccupiedArray(30, 2) As String    'Array PC bezet-status bijhouden en IP per pc
    Public UpgradeDone As Boolean             'Hou bij of de gerelateerde PC's een upgrade hebben gehad
    Public AddLogQueue As New Queue           'Dit is de buffer voor de log-items die door FTP worden doorgestuurd
    Public RestorePattern(9) As Boolean       'Hierin kan de relaypattern van de alarm-menu-strook worden opgeslagen????
    Public BeginCamChange As String           'Houd bij welke camera's zijn veranderd
    Public RelaySendAck As Boolean            'Hiermee wordt aangegeven dat alle relays als ontvangst bevestigd zijn
    Public ClientGroeps(8, 30) As String       'Array om IP-adressen en poorten voor de clientgroep in op te slaan.
    Public GroupActive As Boolean = False       'True = ingeschakeld

    'Log file management
    Public DataDir As String                  'Hoofd-directory waar de datafiles in opgeslagen worden voor de RALVORIA-software

    'Generieke boodschap aanmaak
    Public DelayedIPBuffer As String          'Hierin worden als tekst-string het IP-adres van de busy endpoint gezet
    Public DelayedPortBuffer As String        'Hierin worden een tekst-string het port-nummer van de busy endpoint gezet
    ''' <summary>
    ''' Indexes 0 to 20 give 21 bytes.
    ''' </summary>
    Public DelayedBuffer(20) As Byte          'Buffer voor buffered acceptor byte array meerdere poort-telegram-buffering

    'Server voor alarm
    Public PingQueue As New Queue
    ''' <summary>
    ''' A module field with no As clause is typed Object, so arithmetic on it is late bound. The
    ''' same applies to the license constants below.
    ''' </summary>
    Public DiscardCall = 1300
    Public ConnectTimeout As Integer = 1000
    Public RestartFlag As Boolean = False
    Public WatchdogCounter As Integer

    'Succesvolle komst naar selftest bijhouden. 
    Public StartSelftestPeriod As Boolean = False


    'Constanten, afhankelijk van hardware en licentie. Ingesteld op maximum!!!
    Public SetSubpostCount = 16           'Hoofdaansturing groter dan 16 is onmogelijk
    ''' <summary>
    ''' Only 10 locations are allowed, while the location arrays stay sized for 250.
    ''' </summary>
    Public MaxLocaties = 10               'Totaal aantal maximum locaties
    Public MaxUsers = 5                   'Door licentie te begrenzen (SOLTANOR=5)
    Public MaxPC = 1                      'Wordt verderop in gezet. Hou het aantal ingelogde PC's bij
    Public LocLimiet = 250              'Maximum aantal ingelogde Locaties
End Module
