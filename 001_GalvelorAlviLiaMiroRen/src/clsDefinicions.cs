namespace Galvelor.AlviLia.MiroRen
{
    static class DefineConstants
    {
        public const int T_REOMP = 0;
        public const int T_COHE = 1;
        public const int T_ACTV = 2;

        //Constants de formes
        //------------------------------------------
        //Nom de form segons el tipus de llistats
        public const int MAJMIN = 0;
        public const int MAJUS = 1;
        public const int MINUS = 2;
        //-------------------------------------------
        public const string PLENA = "X";
        public const string BUIDA = " ";
        public const int INTERIOR = 0;
        public const int TOL = 2;

        //Constants de camps
        //------------------------------------------
        public const int C_EDIT = 0;
        public const int C_COMBO = 1;
        public const int C_LIST = 2;
        public const int C_BOTO = 3;
        public const int C_CHECK = 4;
        public const int C_SCROLL = 5;

        //Constants per justificar els textos dels camps
        //-----------------------------------------------------------------------
        public const int JUSTI_ESQ = 0;  //Text alineat a l'esquerra
        public const int JUSTI_DRET = 1;  //Text alineat a la dreta
        public const int JUSTI_CENT = 2;  //Text alineat al centre
        public const int JUSTI_JUSTI = 3;  //Text justificat

        //Constants de nomes lectura per els camps
        //------------------------------------------------------------------
        public const int B_BOOL_INFO1 = 0x0001;
        public const int B_BOOL_INFO2 = 0x0002;
        public const int B_BOOL_INFO3 = 0x0004;
        public const int B_BOOL_INFO4 = 0x0008;
        public const int NB_BOOL_INFO1 = 0xFFFE;
        public const int NB_BOOL_INFO2 = 0xFFFD;
        public const int NB_BOOL_INFO3 = 0xFFFB;
        public const int NB_BOOL_INFO4 = 0xFFF7;
    }

    public enum ETipusNodeArbre
    {
        e_NODE_ROOT = 0,
        e_NODE_FILL = 1,
        e_NO_NODE = -1,
    }
}
