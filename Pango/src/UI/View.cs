/*
 * Holds a camera's position, orientation and screen size, and maps a screen pixel to a world
 * point. The pixel overload of SetCursor reads the rotation from SetPosition and the values from
 * SetScreen, so both must be called first. It returns null until a nonzero screen distance is set.
 * The point it returns lies on the plane at the Z of the last explicit cursor point, or zero if
 * none was set.
 */
using Pango.Algebra;
using Pango.Geometry;
using System;

namespace Pango.UI
{
    public class View
    {
        Point _Position;
        public Point Position { get => _Position; }

        public static readonly Point _BaseDirection = new Point(0, 0, -1);
        Point _Direction;
        public Point Direction { get => _Direction; }

        Matrix3 _Rotation;
        Matrix3 _RotationInverse;

        public void SetPosition(Point p, Euler angles)
        {
            _Position = p;
            _Rotation = angles.Matrix();
            _RotationInverse = _Rotation.Inverse();
            // The view direction is the base direction, pointing along -Z, multiplied by the same
            // rotation matrix; the pixel overload of SetCursor starts its ray from it.
            _Direction = _BaseDirection * _Rotation;
        }



        double _ScreenHeight = 0;
        public double ScreenHeight { get => _ScreenHeight; }
        double _ScreenWidth = 0;
        public double ScreenWidth { get => _ScreenWidth; }
        ///<summary>Measured in pixels</summary>
        double _ScreenDistance = 0;
        public double ScreenDistance { get => _ScreenDistance; }

        public void SetScreen(double distance, int height, int width)
        {
            _ScreenDistance = distance;
            _ScreenHeight = height;
            _ScreenWidth = width;
        }


        Point _CursorLastExplicitPosition;
        bool _IsCursorPositionExplicit;

        public Point CursorLastExplicitPosition { get => _CursorLastExplicitPosition; }
        public bool IsCursorPositionExplicit { get => _IsCursorPositionExplicit; }

        /// <summary>
        /// Marks the cursor as explicit; the Z of this point then sets the plane that later pixel
        /// positions land on.
        /// </summary>
        public Point SetCursor(Point p)
        {
            _IsCursorPositionExplicit = true;
            _CursorLastExplicitPosition = p;
            _CursorWorldPosition = p;
            return p;
        }


        public Point SetCursor(int screenX, int ScreenY)
        {
            if (ScreenDistance == 0)
                return null;

            _IsCursorPositionExplicit = false;

            // Offsets are measured from the screen center. For example, x 500 on an 800-wide
            // screen gives dx 100, and atan(dx / distance) is that pixel's angle from the view
            // axis.
            var dx = screenX - ScreenWidth / 2;
            var dy = ScreenY - ScreenHeight / 2;
            var yaw = -Math.Atan(dx / ScreenDistance);
            var pitch = Math.Atan(dy / ScreenDistance);

            Euler difAngles = new Euler { Rx = pitch, Ry = yaw };

            var difRotation = difAngles.Matrix();
            var rotationLocal = _Rotation * difRotation * _RotationInverse;

            Point cursorScreen = Direction * rotationLocal;

            double z = _CursorLastExplicitPosition == null ? 0 : _CursorLastExplicitPosition.Z;
            // t scales the ray so that its Z reaches the plane: position Z 10, plane Z 0 and ray Z
            // -1 give t 10.
            var t = (z - Position.Z) / cursorScreen.Z;

            _CursorWorldPosition = Position + t * cursorScreen;
            return _CursorWorldPosition;
        }

        Point _CursorWorldPosition;
        public Point CursorWorldPosition { get => _CursorWorldPosition; }
    }
}
