using Pango.Geometry;
using System;

namespace Pango.UI
{
    public class PointRequiredEventArgs : EventArgs
    {
        public readonly string Message;

        private Action<Point> _CallBack = null;

        public PointRequiredEventArgs(string msg, Action<Point> callBack)
        {
            this.Message = msg;
            this._CallBack = callBack;
        }

        /// <summary>
        /// Indicates that the process has finished with a specific point. 
        /// </summary>
        /// <param name="p"></param>
        public void Complete(Point p)
        {
            // A null callback makes Complete do nothing, so a request can be completed even when
            // nobody waits for the point.
            this._CallBack?.Invoke(p);
        }
    }
}
