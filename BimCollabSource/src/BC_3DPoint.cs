/*
 * Wraps a native three-dimensional point and reads its X, Y and Z back from native memory. The
 * point is either created from three doubles or adopted from an existing pointer, and other
 * wrappers in this program return it without ownership.
 */
using System;
using System.Runtime.InteropServices;

internal class BC_3DPoint : BC_ControllableData {
  private HandleRef swigCPtr;

  /// <summary>
  /// The base class gets the pointer passed through the upcast call, while swigCPtr keeps the
  /// original pointer for this class's own calls; Dispose clears both.
  /// </summary>
  internal BC_3DPoint(IntPtr cPtr, bool cMemoryOwn) : base(BIMcollab_3DPointPINVOKE.BC_3DPoint_SWIGUpcast(cPtr), cMemoryOwn) {
    swigCPtr = new HandleRef(this, cPtr);
  }
  
  internal static HandleRef getCPtr(BC_3DPoint obj) {
    return (obj == null) ? new HandleRef(null, IntPtr.Zero) : obj.swigCPtr;
  }

  ~BC_3DPoint() {
    Dispose();
  }

	public override void Dispose() {
    lock(this) {
      if(swigCPtr.Handle != IntPtr.Zero) {
        if (swigCMemOwn) {
          swigCMemOwn = false;
          BIMcollab_3DPointPINVOKE.delete_BC_3DPoint(swigCPtr);
        }
        swigCPtr = new HandleRef(null, IntPtr.Zero);
      }
      GC.SuppressFinalize(this);
      base.Dispose();
    }
  }
  public BC_3DPoint(double x, double y, double z) : this(BIMcollab_3DPointPINVOKE.new_BC_3DPoint(x, y, z), true) {
  }

  public double GetX() {
    double ret = BIMcollab_3DPointPINVOKE.BC_3DPoint_GetX(swigCPtr);
    return ret;
  }

  public double GetY() {
    double ret = BIMcollab_3DPointPINVOKE.BC_3DPoint_GetY(swigCPtr);
    return ret;
  }

  public double GetZ() {
    double ret = BIMcollab_3DPointPINVOKE.BC_3DPoint_GetZ(swigCPtr);
    return ret;
  }

}
