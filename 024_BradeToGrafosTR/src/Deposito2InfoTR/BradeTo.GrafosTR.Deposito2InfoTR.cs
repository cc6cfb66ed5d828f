/*
 * Holds fixed seven-digit string codes as static data. Six methods each build and return a list of
 * rows, where each row is a list of strings. Four public static string fields hold single codes.
 * No method takes input or reads shared state, so calls can come in any order and every call
 * yields the same contents. Callers reach a code with two indexes: the row, then the code's place
 * within the row. No string appears in more than one method or field, so a code found in one table
 * belongs to that table alone.
 */
namespace BradeTo.GrafosTR.Deposito2InfoTR
{
    /// <summary>
    /// Every member is static, so callers use the class name directly. The class carries no
    /// instance state, and creating an instance gives access to nothing extra.
    /// </summary>
    public class ListasClaves
    {      
      /// <summary>
      /// Builds the rows on each call and returns them. Each row holds three codes with the same
      /// last three digits, and the fourth digit is 0, 1 and 3 in that order. For example, the row
      /// for ending 005 is "8210005", "8211005", "8213005". Row endings run from 005 to 014, then
      /// jump to 100 and continue up to 129. A caller that wants the code with fourth digit 3 for a
      /// given ending reads position 2 of that row.
      /// </summary>
      public static System.Collections.Generic.List<System.Collections.Generic.List<string>> DameClavesAsimilados()
      {
         // The collection initializer calls Add once per row in source order, so a row's index is
         // its place in this listing. Inserting or removing a row shifts the index of every row
         // after it for any caller that reads rows by position. Because a new outer list and new
         // inner lists are created on every call, a caller that adds, removes or sorts entries
         // changes only its own copy. Later calls still get the listing exactly as written here.
         // The string literals themselves are interned by the runtime, so repeated calls share the
         // same string objects and allocate only the lists.
         return new System.Collections.Generic.List<System.Collections.Generic.List<string>>
         {
            new System.Collections.Generic.List<string>(){"8210005", "8211005", "8213005"},
            new System.Collections.Generic.List<string>(){"8210006", "8211006", "8213006"},
            new System.Collections.Generic.List<string>(){"8210007", "8211007", "8213007"},
            new System.Collections.Generic.List<string>(){"8210008", "8211008", "8213008"},
            new System.Collections.Generic.List<string>(){"8210009", "8211009", "8213009"},
            new System.Collections.Generic.List<string>(){"8210010", "8211010", "8213010"},
            new System.Collections.Generic.List<string>(){"8210011", "8211011", "8213011"},
            new System.Collections.Generic.List<string>(){"8210012", "8211012", "8213012"},
            new System.Collections.Generic.List<string>(){"8210013", "8211013", "8213013"},
            new System.Collections.Generic.List<string>(){"8210014", "8211014", "8213014"},
            new System.Collections.Generic.List<string>(){"8210100", "8211100", "8213100"},
            new System.Collections.Generic.List<string>(){"8210100", "8211100", "8213100"},
            new System.Collections.Generic.List<string>(){"8210101", "8211101", "8213101"},
            new System.Collections.Generic.List<string>(){"8210102", "8211102", "8213102"},
            new System.Collections.Generic.List<string>(){"8210103", "8211103", "8213103"},
            new System.Collections.Generic.List<string>(){"8210104", "8211104", "8213104"},
            new System.Collections.Generic.List<string>(){"8210105", "8211105", "8213105"},
            new System.Collections.Generic.List<string>(){"8210106", "8211106", "8213106"},
            new System.Collections.Generic.List<string>(){"8210107", "8211107", "8213107"},
            new System.Collections.Generic.List<string>(){"8210108", "8211108", "8213108"},
            new System.Collections.Generic.List<string>(){"8210109", "8211109", "8213109"},
            new System.Collections.Generic.List<string>(){"8210110", "8211110", "8213110"},
            new System.Collections.Generic.List<string>(){"8210111", "8211111", "8213111"},
            new System.Collections.Generic.List<string>(){"8210112", "8211112", "8213112"},
            new System.Collections.Generic.List<string>(){"8210113", "8211113", "8213113"},
            new System.Collections.Generic.List<string>(){"8210114", "8211114", "8213114"},
            new System.Collections.Generic.List<string>(){"8210115", "8211115", "8213115"},
            new System.Collections.Generic.List<string>(){"8210116", "8211116", "8213116"},
            new System.Collections.Generic.List<string>(){"8210117", "8211117", "8213117"},
            new System.Collections.Generic.List<string>(){"8210118", "8211118", "8213118"},
            new System.Collections.Generic.List<string>(){"8210119", "8211119", "8213119"},
            new System.Collections.Generic.List<string>(){"8210120", "8211120", "8213120"},
            new System.Collections.Generic.List<string>(){"8210121", "8211121", "8213121"},
            new System.Collections.Generic.List<string>(){"8210122", "8211122", "8213122"},
            new System.Collections.Generic.List<string>(){"8210123", "8211123", "8213123"},
            new System.Collections.Generic.List<string>(){"8210124", "8211124", "8213124"},
            new System.Collections.Generic.List<string>(){"8210125", "8211125", "8213125"},
            new System.Collections.Generic.List<string>(){"8210126", "8211126", "8213126"},
            new System.Collections.Generic.List<string>(){"8210127", "8211127", "8213127"},
            new System.Collections.Generic.List<string>(){"8210128", "8211128", "8213128"},
            new System.Collections.Generic.List<string>(){"8210129", "8211129", "8213129"}
         };
      }

      /// <summary>
      /// A single code shared by every reader in the process rather than a table. The field is not
      /// readonly, so an assignment anywhere in the program is seen by every later read. Code that
      /// compares against it gets whatever value it holds at that moment, starting from "8080829".
      /// </summary>
      public static string ClaveObligadaAPresentar = "8080829";
      /// <summary>
      /// Sits next to ClaveObligadaAPresentar and differs from it only in the last digit. The two
      /// are separate fields, so changing one leaves the other untouched. Like its neighbour it is
      /// a mutable static field, and any reassignment is visible to all readers.
      /// </summary>
      public static string ClavePrimeraVez = "8080828"; 

      /// <summary>
      /// Returns forty rows of three codes. Within a row the codes share their first six digits and
      /// end in 3, 6 and 7, in that order. Row k starts with "8230" followed by the three-digit
      /// number 203 + 10k. For example, row 0 gives "8230203", "8230206", "8230207". Row 1 gives
      /// "8230213", "8230216", "8230217", so indexing [1][2] returns "8230217". Row 39 gives 203 +
      /// 390 = 593, producing "8230593", "8230596", "8230597". A caller that needs the row count
      /// can rely on forty only while this listing stays as written.
      /// </summary>
      public static System.Collections.Generic.List<System.Collections.Generic.List<string>> DameClavesSociedadesParticipacionCapital()
      {
         // A fresh outer list and forty fresh inner lists are built on each call, so editing the
         // returned rows never leaks into another caller's result. Row order follows the source
         // order, which is also ascending numeric order here. A binary search over the first code
         // of each row would therefore work on this table as it stands.
         return new System.Collections.Generic.List<System.Collections.Generic.List<string>>
         {
            new System.Collections.Generic.List<string>(){"8230203", "8230206", "8230207"},
            new System.Collections.Generic.List<string>(){"8230213", "8230216", "8230217"},
            new System.Collections.Generic.List<string>(){"8230223", "8230226", "8230227"},
            new System.Collections.Generic.List<string>(){"8230233", "8230236", "8230237"},
            new System.Collections.Generic.List<string>(){"8230243", "8230246", "8230247"},
            new System.Collections.Generic.List<string>(){"8230253", "8230256", "8230257"},
            new System.Collections.Generic.List<string>(){"8230263", "8230266", "8230267"},
            new System.Collections.Generic.List<string>(){"8230273", "8230276", "8230277"},
            new System.Collections.Generic.List<string>(){"8230283", "8230286", "8230287"},
            new System.Collections.Generic.List<string>(){"8230293", "8230296", "8230297"},
            new System.Collections.Generic.List<string>(){"8230303", "8230306", "8230307"},
            new System.Collections.Generic.List<string>(){"8230313", "8230316", "8230317"},
            new System.Collections.Generic.List<string>(){"8230323", "8230326", "8230327"},
            new System.Collections.Generic.List<string>(){"8230333", "8230336", "8230337"},
            new System.Collections.Generic.List<string>(){"8230343", "8230346", "8230347"},
            new System.Collections.Generic.List<string>(){"8230353", "8230356", "8230357"},
            new System.Collections.Generic.List<string>(){"8230363", "8230366", "8230367"},
            new System.Collections.Generic.List<string>(){"8230373", "8230376", "8230377"},
            new System.Collections.Generic.List<string>(){"8230383", "8230386", "8230387"},
            new System.Collections.Generic.List<string>(){"8230393", "8230396", "8230397"},
            new System.Collections.Generic.List<string>(){"8230403", "8230406", "8230407"},
            new System.Collections.Generic.List<string>(){"8230413", "8230416", "8230417"},
            new System.Collections.Generic.List<string>(){"8230423", "8230426", "8230427"},
            new System.Collections.Generic.List<string>(){"8230433", "8230436", "8230437"},
            new System.Collections.Generic.List<string>(){"8230443", "8230446", "8230447"},
            new System.Collections.Generic.List<string>(){"8230453", "8230456", "8230457"},
            new System.Collections.Generic.List<string>(){"8230463", "8230466", "8230467"},
            new System.Collections.Generic.List<string>(){"8230473", "8230476", "8230477"},
            new System.Collections.Generic.List<string>(){"8230483", "8230486", "8230487"},
            new System.Collections.Generic.List<string>(){"8230493", "8230496", "8230497"},
            new System.Collections.Generic.List<string>(){"8230503", "8230506", "8230507"},
            new System.Collections.Generic.List<string>(){"8230513", "8230516", "8230517"},
            new System.Collections.Generic.List<string>(){"8230523", "8230526", "8230527"},
            new System.Collections.Generic.List<string>(){"8230533", "8230536", "8230537"},
            new System.Collections.Generic.List<string>(){"8230543", "8230546", "8230547"},
            new System.Collections.Generic.List<string>(){"8230553", "8230556", "8230557"},            
            new System.Collections.Generic.List<string>(){"8230563", "8230566", "8230567"},
            new System.Collections.Generic.List<string>(){"8230573", "8230576", "8230577"},
            new System.Collections.Generic.List<string>(){"8230583", "8230586", "8230587"},
            new System.Collections.Generic.List<string>(){"8230593", "8230596", "8230597"}
         };
      }
      
      /// <summary>
      /// Same shape as DameClavesSociedadesParticipacionCapital: forty rows of three codes ending
      /// in 3, 6 and 7. The prefix here is "8232", and row k uses the three-digit number 3 + 10k
      /// before the final digit changes. Tracing it, row 0 is "8232003", "8232006", "8232007", and
      /// row 39 is "8232393", "8232396", "8232397". Code that walks both tables side by side can
      /// pair row k of one with row k of the other, because both have the same number of rows and
      /// the same positional layout.
      /// </summary>
      public static System.Collections.Generic.List<System.Collections.Generic.List<string>> DameClavesSociedadesParticipacionDerechoVoto()
      {
         // Each call builds new lists, so a caller may reorder or trim the result without
         // affecting other calls. The rows are listed in ascending order of their first code.
         return new System.Collections.Generic.List<System.Collections.Generic.List<string>>
         {
            new System.Collections.Generic.List<string>(){"8232003", "8232006", "8232007"},
            new System.Collections.Generic.List<string>(){"8232013", "8232016", "8232017"},
            new System.Collections.Generic.List<string>(){"8232023", "8232026", "8232027"},
            new System.Collections.Generic.List<string>(){"8232033", "8232036", "8232037"},
            new System.Collections.Generic.List<string>(){"8232043", "8232046", "8232047"},
            new System.Collections.Generic.List<string>(){"8232053", "8232056", "8232057"},
            new System.Collections.Generic.List<string>(){"8232063", "8232066", "8232067"},
            new System.Collections.Generic.List<string>(){"8232073", "8232076", "8232077"},
            new System.Collections.Generic.List<string>(){"8232083", "8232086", "8232087"},
            new System.Collections.Generic.List<string>(){"8232093", "8232096", "8232097"},
            new System.Collections.Generic.List<string>(){"8232103", "8232106", "8232107"},
            new System.Collections.Generic.List<string>(){"8232113", "8232116", "8232117"},
            new System.Collections.Generic.List<string>(){"8232123", "8232126", "8232127"},
            new System.Collections.Generic.List<string>(){"8232133", "8232136", "8232137"},
            new System.Collections.Generic.List<string>(){"8232143", "8232146", "8232147"},
            new System.Collections.Generic.List<string>(){"8232153", "8232156", "8232157"},
            new System.Collections.Generic.List<string>(){"8232163", "8232166", "8232167"},
            new System.Collections.Generic.List<string>(){"8232173", "8232176", "8232177"},
            new System.Collections.Generic.List<string>(){"8232183", "8232186", "8232187"},
            new System.Collections.Generic.List<string>(){"8232193", "8232196", "8232197"},
            new System.Collections.Generic.List<string>(){"8232203", "8232206", "8232207"},
            new System.Collections.Generic.List<string>(){"8232213", "8232216", "8232217"},
            new System.Collections.Generic.List<string>(){"8232223", "8232226", "8232227"},
            new System.Collections.Generic.List<string>(){"8232233", "8232236", "8232237"},
            new System.Collections.Generic.List<string>(){"8232243", "8232246", "8232247"},
            new System.Collections.Generic.List<string>(){"8232253", "8232256", "8232257"},
            new System.Collections.Generic.List<string>(){"8232263", "8232266", "8232267"},
            new System.Collections.Generic.List<string>(){"8232273", "8232276", "8232277"},
            new System.Collections.Generic.List<string>(){"8232283", "8232286", "8232287"},
            new System.Collections.Generic.List<string>(){"8232293", "8232296", "8232297"},
            new System.Collections.Generic.List<string>(){"8232303", "8232306", "8232307"},
            new System.Collections.Generic.List<string>(){"8232313", "8232316", "8232317"},
            new System.Collections.Generic.List<string>(){"8232323", "8232326", "8232327"},
            new System.Collections.Generic.List<string>(){"8232333", "8232336", "8232337"},
            new System.Collections.Generic.List<string>(){"8232343", "8232346", "8232347"},
            new System.Collections.Generic.List<string>(){"8232353", "8232356", "8232357"},
            new System.Collections.Generic.List<string>(){"8232363", "8232366", "8232367"},
            new System.Collections.Generic.List<string>(){"8232373", "8232376", "8232377"},
            new System.Collections.Generic.List<string>(){"8232383", "8232386", "8232387"},            
            new System.Collections.Generic.List<string>(){"8232393", "8232396", "8232397"}
         };
      }

      /// <summary>
      /// Returns three rows of five codes each. Row k starts with "82300" then the digit k, and the
      /// final digits appear in the order 1, 4, 8, 9, 6. The last position is out of ascending
      /// order, so position 4 holds the code ending in 6, not the largest one. For example, row 2
      /// is "8230021", "8230024", "8230028", "8230029", "8230026", so [2][4] returns "8230026".
      /// Sorting a row would move that code to index 2 and shift the others, breaking any caller
      /// that reads by position.
      /// </summary>
      public static System.Collections.Generic.List<System.Collections.Generic.List<string>> DameClavesTituralesRealesParticipacionCapital()
      {
         // New lists are created on every call. The three rows appear in order of k, from 0 to 2.
         return new System.Collections.Generic.List<System.Collections.Generic.List<string>>
         {
            new System.Collections.Generic.List<string>(){"8230001", "8230004", "8230008", "8230009", "8230006"},
            new System.Collections.Generic.List<string>(){"8230011", "8230014", "8230018", "8230019", "8230016"},
            new System.Collections.Generic.List<string>(){"8230021", "8230024", "8230028", "8230029", "8230026"}
         };
      }
      
      /// <summary>
      /// Mirrors DameClavesTituralesRealesParticipacionCapital with the prefix "82301" instead of
      /// "82300". Each row has five codes in the same 1, 4, 8, 9, 6 order of final digits. Row 0 is
      /// "8230101", "8230104", "8230108", "8230109", "8230106", and [0][4] returns "8230106". The
      /// two tables line up row for row and position for position, so the same pair of indexes
      /// picks matching codes in both.
      /// </summary>
      public static System.Collections.Generic.List<System.Collections.Generic.List<string>> DameClavesTituralesRealesParticipacionDerechoVoto()
      {
         // Built fresh on each call like every other table here, so callers get their own copy to
         // change.
         return new System.Collections.Generic.List<System.Collections.Generic.List<string>>
         {
            new System.Collections.Generic.List<string>(){"8230101", "8230104", "8230108", "8230109", "8230106"},
            new System.Collections.Generic.List<string>(){"8230111", "8230114", "8230118", "8230119", "8230116"},
            new System.Collections.Generic.List<string>(){"8230121", "8230124", "8230128", "8230129", "8230126"}
         };
      }

      /// <summary>
      /// Returns forty rows of four codes each, where the last digit runs 1, 2, 3, 4 in order. Row
      /// k starts with "8231" followed by 10k + 1 through 10k + 4, padded to three digits. For
      /// example, row 0 is "8231001" to "8231004", and row 39 is "8231391" to "8231394". Because
      /// the codes in a row are consecutive, position p (0 to 3) in row k always ends in p + 1.
      /// That holds only while the listing keeps this layout.
      /// </summary>
      public static System.Collections.Generic.List<System.Collections.Generic.List<string>> DameClavesParticipantesParticipacionCapital()
      {
         // The comma after the last row is allowed by C# collection initializers and adds no empty
         // row, so the outer list holds exactly the forty rows written.
         return new System.Collections.Generic.List<System.Collections.Generic.List<string>>
         {
            new System.Collections.Generic.List<string>(){"8231001", "8231002", "8231003", "8231004" },
            new System.Collections.Generic.List<string>(){"8231011", "8231012", "8231013", "8231014" },
            new System.Collections.Generic.List<string>(){"8231021", "8231022", "8231023", "8231024" },
            new System.Collections.Generic.List<string>(){"8231031", "8231032", "8231033", "8231034" },
            new System.Collections.Generic.List<string>(){"8231041", "8231042", "8231043", "8231044" },
            new System.Collections.Generic.List<string>(){"8231051", "8231052", "8231053", "8231054" },
            new System.Collections.Generic.List<string>(){"8231061", "8231062", "8231063", "8231064" },
            new System.Collections.Generic.List<string>(){"8231071", "8231072", "8231073", "8231074" },
            new System.Collections.Generic.List<string>(){"8231081", "8231082", "8231083", "8231084" },
            new System.Collections.Generic.List<string>(){"8231091", "8231092", "8231093", "8231094" },
            new System.Collections.Generic.List<string>(){"8231101", "8231102", "8231103", "8231104" },
            new System.Collections.Generic.List<string>(){"8231111", "8231112", "8231113", "8231114" },
            new System.Collections.Generic.List<string>(){"8231121", "8231122", "8231123", "8231124" },
            new System.Collections.Generic.List<string>(){"8231131", "8231132", "8231133", "8231134" },
            new System.Collections.Generic.List<string>(){"8231141", "8231142", "8231143", "8231144" },
            new System.Collections.Generic.List<string>(){"8231151", "8231152", "8231153", "8231154" },
            new System.Collections.Generic.List<string>(){"8231161", "8231162", "8231163", "8231164" },
            new System.Collections.Generic.List<string>(){"8231171", "8231172", "8231173", "8231174" },
            new System.Collections.Generic.List<string>(){"8231181", "8231182", "8231183", "8231184" },
            new System.Collections.Generic.List<string>(){"8231191", "8231192", "8231193", "8231194" },
            new System.Collections.Generic.List<string>(){"8231201", "8231202", "8231203", "8231204" },
            new System.Collections.Generic.List<string>(){"8231211", "8231212", "8231213", "8231214" },
            new System.Collections.Generic.List<string>(){"8231221", "8231222", "8231223", "8231224" },
            new System.Collections.Generic.List<string>(){"8231231", "8231232", "8231233", "8231234" },
            new System.Collections.Generic.List<string>(){"8231241", "8231242", "8231243", "8231244" },
            new System.Collections.Generic.List<string>(){"8231251", "8231252", "8231253", "8231254" },
            new System.Collections.Generic.List<string>(){"8231261", "8231262", "8231263", "8231264" },
            new System.Collections.Generic.List<string>(){"8231271", "8231272", "8231273", "8231274" },
            new System.Collections.Generic.List<string>(){"8231281", "8231282", "8231283", "8231284" },
            new System.Collections.Generic.List<string>(){"8231291", "8231292", "8231293", "8231294" },
            new System.Collections.Generic.List<string>(){"8231301", "8231302", "8231303", "8231304" },
            new System.Collections.Generic.List<string>(){"8231311", "8231312", "8231313", "8231314" },
            new System.Collections.Generic.List<string>(){"8231321", "8231322", "8231323", "8231324" },
            new System.Collections.Generic.List<string>(){"8231331", "8231332", "8231333", "8231334" },
            new System.Collections.Generic.List<string>(){"8231341", "8231342", "8231343", "8231344" },
            new System.Collections.Generic.List<string>(){"8231351", "8231352", "8231353", "8231354" },
            new System.Collections.Generic.List<string>(){"8231361", "8231362", "8231363", "8231364" },
            new System.Collections.Generic.List<string>(){"8231371", "8231372", "8231373", "8231374" },
            new System.Collections.Generic.List<string>(){"8231381", "8231382", "8231383", "8231384" },
            new System.Collections.Generic.List<string>(){"8231391", "8231392", "8231393", "8231394" },
         };
      }
      
      /// <summary>
      /// Same layout as DameClavesParticipantesParticipacionCapital, with the prefix "8233" in
      /// place of "8231". Forty rows of four consecutive codes ending 1 to 4, with row k built from
      /// 10k + 1 through 10k + 4. For example, row 1 is "8233011", "8233012", "8233013", "8233014",
      /// so [1][3] returns "8233014". The two tables have the same row count and positions, so a
      /// caller can read row k and position p from each and get matching entries.
      /// </summary>
      public static System.Collections.Generic.List<System.Collections.Generic.List<string>> DameClavesParticipantesParticipacionDerechoVoto()
      {
         // Built fresh on each call. As in the capital table, the trailing comma after the last
         // row adds nothing.
         return new System.Collections.Generic.List<System.Collections.Generic.List<string>>
         {
            new System.Collections.Generic.List<string>(){"8233001", "8233002", "8233003", "8233004" },
            new System.Collections.Generic.List<string>(){"8233011", "8233012", "8233013", "8233014" },
            new System.Collections.Generic.List<string>(){"8233021", "8233022", "8233023", "8233024" },
            new System.Collections.Generic.List<string>(){"8233031", "8233032", "8233033", "8233034" },
            new System.Collections.Generic.List<string>(){"8233041", "8233042", "8233043", "8233044" },
            new System.Collections.Generic.List<string>(){"8233051", "8233052", "8233053", "8233054" },
            new System.Collections.Generic.List<string>(){"8233061", "8233062", "8233063", "8233064" },
            new System.Collections.Generic.List<string>(){"8233071", "8233072", "8233073", "8233074" },
            new System.Collections.Generic.List<string>(){"8233081", "8233082", "8233083", "8233084" },
            new System.Collections.Generic.List<string>(){"8233091", "8233092", "8233093", "8233094" },
            new System.Collections.Generic.List<string>(){"8233101", "8233102", "8233103", "8233104" },
            new System.Collections.Generic.List<string>(){"8233111", "8233112", "8233113", "8233114" },
            new System.Collections.Generic.List<string>(){"8233121", "8233122", "8233123", "8233124" },
            new System.Collections.Generic.List<string>(){"8233131", "8233132", "8233133", "8233134" },
            new System.Collections.Generic.List<string>(){"8233141", "8233142", "8233143", "8233144" },
            new System.Collections.Generic.List<string>(){"8233151", "8233152", "8233153", "8233154" },
            new System.Collections.Generic.List<string>(){"8233161", "8233162", "8233163", "8233164" },
            new System.Collections.Generic.List<string>(){"8233171", "8233172", "8233173", "8233174" },
            new System.Collections.Generic.List<string>(){"8233181", "8233182", "8233183", "8233184" },
            new System.Collections.Generic.List<string>(){"8233191", "8233192", "8233193", "8233194" },
            new System.Collections.Generic.List<string>(){"8233201", "8233202", "8233203", "8233204" },
            new System.Collections.Generic.List<string>(){"8233211", "8233212", "8233213", "8233214" },
            new System.Collections.Generic.List<string>(){"8233221", "8233222", "8233223", "8233224" },
            new System.Collections.Generic.List<string>(){"8233231", "8233232", "8233233", "8233234" },
            new System.Collections.Generic.List<string>(){"8233241", "8233242", "8233243", "8233244" },
            new System.Collections.Generic.List<string>(){"8233251", "8233252", "8233253", "8233254" },
            new System.Collections.Generic.List<string>(){"8233261", "8233262", "8233263", "8233264" },
            new System.Collections.Generic.List<string>(){"8233271", "8233272", "8233273", "8233274" },
            new System.Collections.Generic.List<string>(){"8233281", "8233282", "8233283", "8233284" },
            new System.Collections.Generic.List<string>(){"8233291", "8233292", "8233293", "8233294" },
            new System.Collections.Generic.List<string>(){"8233301", "8233302", "8233303", "8233304" },
            new System.Collections.Generic.List<string>(){"8233311", "8233312", "8233313", "8233314" },
            new System.Collections.Generic.List<string>(){"8233321", "8233322", "8233323", "8233324" },
            new System.Collections.Generic.List<string>(){"8233331", "8233332", "8233333", "8233334" },
            new System.Collections.Generic.List<string>(){"8233341", "8233342", "8233343", "8233344" },
            new System.Collections.Generic.List<string>(){"8233351", "8233352", "8233353", "8233354" },
            new System.Collections.Generic.List<string>(){"8233361", "8233362", "8233363", "8233364" },
            new System.Collections.Generic.List<string>(){"8233371", "8233372", "8233373", "8233374" },
            new System.Collections.Generic.List<string>(){"8233381", "8233382", "8233383", "8233384" },
            new System.Collections.Generic.List<string>(){"8233391", "8233392", "8233393", "8233394" },
         };
      }

      /// <summary>
      /// A single code kept as a mutable static field, starting as "8234001". Every reader shares
      /// it, and any assignment elsewhere changes what all later reads see. It shares its first six
      /// digits with ClaveFechaReputacionCambioDatos and differs from it only in the last digit.
      /// </summary>
      public static string ClaveTipoActualizacion = "8234001";
      /// <summary>
      /// Holds "8234002" and sits next to ClaveTipoActualizacion, one above it in the last digit.
      /// Like the other static string fields it is not readonly, so its value at any moment is
      /// whatever was last assigned, starting from this initializer when the class is first used.
      /// </summary>
      public static string ClaveFechaReputacionCambioDatos = "8234002";
    }
}
