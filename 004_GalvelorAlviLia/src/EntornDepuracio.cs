/*
 * Holds two independent result-function maps, one for data and one for metadata. Each Invalida
 * call replaces its map with a new empty one instead of clearing it, so a map fetched earlier
 * through the property keeps its old contents.
 */
namespace Galvelor.AlviLia
{
    public class EntornDepuracio : IEntornDepuracio
    {
        private IResFunctionMap dadesResFunc;
        private IResFunctionMap metadadesResFunc;

        public EntornDepuracio()
        {
            this.dadesResFunc = new ResFunctionMap();
            this.metadadesResFunc = new ResFunctionMap();
        }

        public IResFunctionMap ResFunctionMapDades
        {
            get
            {
                return this.dadesResFunc;
            }
        }

        public IResFunctionMap ResFunctionMapMetaDades
        {
            get
            {
                return this.metadadesResFunc;
            }
        }

        public void InvalidaDades()
        {
            this.dadesResFunc = new ResFunctionMap();
        }

        public void InvalidaMetaDades()
        {
            this.metadadesResFunc = new ResFunctionMap();
        }
    }
}
