/*
 * A tick mark along an alignment: a point, its chainage, a rank and an order. The order is either
 * given or derived from how many powers of ten divide the chainage evenly, so rounder chainages
 * get higher orders.
 */
namespace Pango.Geometry
{
    public class Tick
    {
        #region Public Properties

        public int Rank { get; } = 0;

        public int Order { get; } = 0;

        public Point Point { get; }

        public double Chainage { get; }

        #endregion

        #region Public Constructors

        public Tick(int rank, Point point, double chainage, int order)
        {
            this.Rank = rank;
            this.Point = point;
            this.Chainage = chainage;
            this.Order = order;
        }

        public Tick(int rank, Point point, double chainage)
        {
            this.Rank = rank;
            this.Point = point;
            this.Chainage = chainage;
            this.Order = this.GetOrder(chainage);
        }

        #endregion

        #region Private Methods

        private int GetOrder(double Chainage)
        {
            // Zero is given order 1 directly, because every power of ten divides it and the
            // divisibility loop would not stop.
            if (Chainage == 0d) return 1;
            return ((System.Func<int>)delegate ()
            {
                var res = 0;
                var cur = 10;
                // Example: 300 is divisible by 10 and 100 but not 1000, giving 2. 250 gives 1, and
                // a chainage such as 12.5 gives 0.
                while (Chainage % cur == 0d)
                {
                    cur *= 10;
                    res++;
                }
                return res;
            })();
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Rank is padded to four digits. For example rank 3, order 2, chainage 300 gives "0003|2:
        /// 300".
        /// </summary>
        public override string ToString()
        => string.Format("{0:0000}|{1}: {2}", this.Rank, this.Order, this.Chainage);

        #endregion
    }
}
