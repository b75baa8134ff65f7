/*
 * Wraps a native clipping plane described by a direction and a location, both read as
 * three-dimensional points. A new plane is allocated and owned by the wrapper. Dispose deletes the
 * native plane first and then lets the base class drop its handle.
 */
using System;
using System.Runtime.InteropServices;

internal class BC_ClippingPlane : BC_ControllableData {
  private HandleRef swigCPtr;

  internal BC_ClippingPlane(IntPtr cPtr, bool cMemoryOwn) : base(BIMcollab_ClippingPlanePINVOKE.BC_ClippingPlane_SWIGUpcast(cPtr), cMemoryOwn) {
    swigCPtr = new HandleRef(this, cPtr);
  }
  
  internal static HandleRef getCPtr(BC_ClippingPlane obj) {
    return (obj == null) ? new HandleRef(null, IntPtr.Zero) : obj.swigCPtr;
  }

  ~BC_ClippingPlane() {
    Dispose();
  }

	public override void Dispose() {
    lock(this) {
      if(swigCPtr.Handle != IntPtr.Zero) {
        if (swigCMemOwn) {
          swigCMemOwn = false;
          BIMcollab_ClippingPlanePINVOKE.delete_BC_ClippingPlane(swigCPtr);
        }
        swigCPtr = new HandleRef(null, IntPtr.Zero);
      }
      GC.SuppressFinalize(this);
      base.Dispose();
    }
  }
  public BC_ClippingPlane() : this(BIMcollab_ClippingPlanePINVOKE.new_BC_ClippingPlane(), true) {
  }

  public BC_3DPoint GetDirection() {
    IntPtr cPtr = BIMcollab_ClippingPlanePINVOKE.BC_ClippingPlane_GetDirection(swigCPtr);
    // The point is wrapped without ownership, so a zero pointer yields null and disposing the
    // returned point never deletes native memory.
    BC_3DPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_3DPoint(cPtr, false);
    return ret;
  }

  public BC_3DPoint GetLocation() {
    IntPtr cPtr = BIMcollab_ClippingPlanePINVOKE.BC_ClippingPlane_GetLocation(swigCPtr);
    BC_3DPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_3DPoint(cPtr, false);
    return ret;
  }

}
