using System.Windows.Forms;

namespace Pango.UI
{
    public class ReactiveComboBox : ComboBox
    {
        protected override void OnSelectedIndexChanged(System.EventArgs e)
        {
            //This is used as to force the binding to be updated when the SelectedItem of the combobox is changed
            if (this.DataBindings != null && this.DataBindings.Count > 0)
            {
                foreach (Binding b in this.DataBindings)
                {
                    if (b.PropertyName.Equals("SelectedItem"))
                    {
                        object obj = b.DataSource;
                        // The binding field may name a public property on the data source's type.
                        System.Reflection.PropertyInfo prop = obj.GetType().GetProperty(b.BindingMemberInfo.BindingField);
                        // obj assumed to be non-null
                        if (prop == null || !Equals(prop.GetValue(obj), this.SelectedItem))
                        {
                            // The check compares values, so an equal boxed enum is not written
                            // again. Only the first SelectedItem binding that differs is written.
                            b.WriteValue();
                            break;
                        }
                    }
                }
            }

            // The base call runs after the write-back, so SelectedIndexChanged handlers already
            // see the updated source.
            base.OnSelectedIndexChanged(e);
        }
    }
}
