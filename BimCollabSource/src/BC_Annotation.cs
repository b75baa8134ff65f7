/*
 * Wraps a native annotation that holds an origin, a normal, a width point and a height point,
 * along with line style, text and free-form extended data. Reads go straight to native getters.
 * The setters check for an exception the native side left pending and rethrow it in managed code.
 * Points come back as non-owning wrappers over the pointers the native getters return, so
 * disposing them never deletes anything.
 */
using System;
using System.Runtime.InteropServices;

internal class BC_Annotation : BC_ControllableData {
  private HandleRef swigCPtr;

  /// <summary>
  /// cMemoryOwn decides whether Dispose deletes the native annotation; the upcast pointer goes to
  /// the base class so it can address the same object as its base type.
  /// </summary>
  internal BC_Annotation(IntPtr cPtr, bool cMemoryOwn) : base(BIMcollab_AnnotationPINVOKE.BC_Annotation_SWIGUpcast(cPtr), cMemoryOwn) {
    swigCPtr = new HandleRef(this, cPtr);
  }
  
  internal static HandleRef getCPtr(BC_Annotation obj) {
    return (obj == null) ? new HandleRef(null, IntPtr.Zero) : obj.swigCPtr;
  }

  ~BC_Annotation() {
    Dispose();
  }

	/// <summary>
	/// Runs from the finalizer as well as from callers, so the lock and the zeroed handle make
	/// repeat calls do nothing. Clearing swigCMemOwn before the delete means the native object is
	/// deleted at most once, and SuppressFinalize stops the finalizer from running after an
	/// explicit call.
	/// </summary>
	public override void Dispose() {
    lock(this) {
      if(swigCPtr.Handle != IntPtr.Zero) {
        if (swigCMemOwn) {
          swigCMemOwn = false;
          BIMcollab_AnnotationPINVOKE.delete_BC_Annotation(swigCPtr);
        }
        swigCPtr = new HandleRef(null, IntPtr.Zero);
      }
      GC.SuppressFinalize(this);
      base.Dispose();
    }
  }
  public BC_Annotation() : this(BIMcollab_AnnotationPINVOKE.new_BC_Annotation(), true) {
  }

  public BC_3DPoint GetNormal() {
    IntPtr cPtr = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetNormal(swigCPtr);
    // A zero pointer becomes null, so callers must check for null before reading coordinates.
    BC_3DPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_3DPoint(cPtr, false);
    return ret;
  }

  public BC_3DPoint GetOrigin() {
    IntPtr cPtr = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetOrigin(swigCPtr);
    BC_3DPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_3DPoint(cPtr, false);
    return ret;
  }

  public BC_3DPoint GetWidthPoint() {
    IntPtr cPtr = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetWidthPoint(swigCPtr);
    BC_3DPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_3DPoint(cPtr, false);
    return ret;
  }

  public BC_3DPoint GetHeightPoint() {
    IntPtr cPtr = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetHeightPoint(swigCPtr);
    BC_3DPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_3DPoint(cPtr, false);
    return ret;
  }

  public uint GetAnnotationType() {
    uint ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetAnnotationType(swigCPtr);
    return ret;
  }

  public double GetLineWidth() {
    double ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetLineWidth(swigCPtr);
    return ret;
  }

  public string GetColor() {
    string ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetColor(swigCPtr);
    return ret;
  }

  public uint GetLineType() {
    uint ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetLineType(swigCPtr);
    return ret;
  }

  public uint GetLineStartPointSymbol() {
    uint ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetLineStartPointSymbol(swigCPtr);
    return ret;
  }

  public uint GetLineEndPointSymbol() {
    uint ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetLineEndPointSymbol(swigCPtr);
    return ret;
  }

  public string GetText() {
    string ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetText(swigCPtr);
    return ret;
  }

  public double GetCharacterWidth() {
    double ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetCharacterWidth(swigCPtr);
    return ret;
  }

  public void SetLineParameters(uint lineType, uint lineStartPointSymbol, uint lineEndPointSymbol) {
    BIMcollab_AnnotationPINVOKE.BC_Annotation_SetLineParameters(swigCPtr, lineType, lineStartPointSymbol, lineEndPointSymbol);
    // The native call records an error instead of throwing across the boundary; this check turns
    // that record into a managed exception thrown from this method.
    if (BIMcollab_AnnotationPINVOKE.SWIGPendingException.Pending) throw BIMcollab_AnnotationPINVOKE.SWIGPendingException.Retrieve();
  }

  public void SetTextParameters(string text, double charWidth) {
    BIMcollab_AnnotationPINVOKE.BC_Annotation_SetTextParameters(swigCPtr, text, charWidth);
    if (BIMcollab_AnnotationPINVOKE.SWIGPendingException.Pending) throw BIMcollab_AnnotationPINVOKE.SWIGPendingException.Retrieve();
  }

  public string GetExtendedData() {
    string ret = BIMcollab_AnnotationPINVOKE.BC_Annotation_GetExtendedData(swigCPtr);
    return ret;
  }

  public void SetExtendedData(string data) {
    BIMcollab_AnnotationPINVOKE.BC_Annotation_SetExtendedData(swigCPtr, data);
    if (BIMcollab_AnnotationPINVOKE.SWIGPendingException.Pending) throw BIMcollab_AnnotationPINVOKE.SWIGPendingException.Retrieve();
  }

}
